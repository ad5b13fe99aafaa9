namespace SOLMELIN.HMRC
{
    /// <summary>
    /// Parts of createUserResponse (HMRC test user). No field of them is read.
    /// </summary>
    public class IndividualDetails { }

    public class Address { }
}
