/*
 * Plain data holders with no logic: Team carries an ID, a name and an active flag, and
 * UserFunctionAccess ties a function to a system and an access type.
 */
namespace SOLMELIN
{
    public class Team
    {
        public int ID { get; set; }
        public string Name { get; set; }
        public bool Active { get; set; }
    }

    public class UserFunctionAccess
    {
        public int FunctionID { get; set; }
        public string FunctionName { get; set; }
        public string SystemID { get; set; }
        public string AccessType { get; set; }
    }

    public class Letter
    {
    }

    public class SignedInTimeAlert
    {
    }
}
