/*
 * Holds make and model classification: codes under Mvris, names under Dvla, with Smmt and Dvla
 * grouped in ClassificationDetails.
 */
namespace SOLMELIN.Vehicle
{
    public class Mvris
    {
        public string ModelCode { get; set; }
        public string MakeCode { get; set; }
    }

    public class Dvla
    {
        public string Model { get; set; }
        public string Make { get; set; }
    }

    public class ClassificationDetails
    {
        public Smmt Smmt { get; set; }
        public Dvla Dvla { get; set; }
    }
}
