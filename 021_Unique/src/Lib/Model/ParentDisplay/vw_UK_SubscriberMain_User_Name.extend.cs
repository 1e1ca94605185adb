/*
 * Reuses the Display vw_UK_SubscriberMain_User_Name columns under ParentDisplay, adding no
 * members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class vw_UK_SubscriberMain_User_Name : Unique.Lib.Model.Display.vw_UK_SubscriberMain_User_Name
    {
    }
}
