/*
 * Carries one step of a database upgrade: the version it starts from, the version it reaches, the
 * resource file holding its script, and whether users should be warned. The constructor stores the
 * four values as given, with no check between the two versions, and each property reads or
 * replaces one of them.
 */
namespace SOLMELIN
{
    //This class defines database upgrade information
    public class DBUpdateInfo
    {
        private decimal mFromVersion;
        private decimal mToVersion;
        private string mResourceFile;
        private bool mWarnUsers;

        public DBUpdateInfo(decimal pFromVersion, decimal pToVersion, string pResourceFile, bool pWarnUsers)
        {
            this.mFromVersion = pFromVersion;
            this.mToVersion = pToVersion;
            this.mResourceFile = pResourceFile;
            this.mWarnUsers = pWarnUsers;
        }

        public decimal FromVersion
        {
            get { return this.mFromVersion; }
            set { this.mFromVersion = value; }
        }

        public decimal ToVersion
        {
            get { return this.mToVersion; }
            set { this.mToVersion = value; }
        }

        public string ResourceFile
        {
            get { return this.mResourceFile; }
            set { this.mResourceFile = value; }
        }

        public bool WarnUsers
        {
            get { return this.mWarnUsers; }
            set { this.mWarnUsers = value; }
        }
    }
}
