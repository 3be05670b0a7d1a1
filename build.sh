#!/usr/bin/env bash
# Builds every part into bin/; "./build.sh test" also runs both test projects under Mono and Xvfb.
set -euo pipefail
cd "$(dirname "$0")"
dotnet build SPListM.sln -nologo -v quiet
[ "${1:-}" = test ] || exit 0
export MONO_IOMAP=all
runner="${NUGET_PACKAGES:-$HOME/.nuget/packages}/xunit.runner.console/2.9.3/tools/net472/xunit.console.exe"
status=0
for dll in tests/cs/bin/SPListM.Tests.dll tests/vb/bin/SPListM.Tests.VB.dll; do
  xvfb-run -a mono "$runner" "$dll" -noshadow -parallel none || status=1
done
exit $status
