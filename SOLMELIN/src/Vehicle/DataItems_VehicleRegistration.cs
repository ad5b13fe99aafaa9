/*
 * Holds an empty V5CCertificateList and a count of previous keepers.
 */
namespace SOLMELIN.Vehicle
{  
    public class V5CCertificateList
    {

    }

    public class KeeperChangesList
    {
        public int NumberOfPreviousKeepers { get; set; }
    }
}
