/*
 * Settable holder for a role row, a user row, and an optional object id and name.
 */
namespace DRANOLOR.classes
{
    public class CreateRoleOptions
    {
        public SOLBEFEN.dsRole.РолиRow curRole { get; set; }
        public SOLBEFEN.dsRole.ПользователиRow curUser { get; set; }
        public int? objectId { get; set; }
        public string objectName { get; set; }
    }
}
