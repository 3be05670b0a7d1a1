/*
 * Licence types; Expired is zero, so an EvalType field never assigned reads as Expired.
 */
namespace Pelvera.SPListM
{
    public enum EvalTypeEnum
    {
        Expired = 0,
        Eval = 1,
        Full = 2,
        NFRLicense = 3,
        MultiServer = 4,
    }
}
