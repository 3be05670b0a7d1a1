namespace b
{
	internal partial class SPServiceWrapper
	{
		/// <summary>
		/// The session whose credentials and cookie the service proxy takes.
		/// </summary>
		private App.SharePoint.Sync.SharePointRequestClient bo;
	}
}
