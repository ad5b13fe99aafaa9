namespace SOLMELIN.beA.Classes
{
    /// <summary>
    /// A file picked for an outgoing beA message (bEA.SaveMessageToOutbox): its full path, the
    /// name it is sent under and its attachment type.
    /// </summary>
    public class Attachment
    {
        public string FullFileName { get; set; }
        public string Name { get; set; }
        public string Type { get; set; }
    }
}
