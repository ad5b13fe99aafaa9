/*
 * Mutable value type pairing an ID with an email address and its password; copies are independent.
 */
namespace SOLMELIN
{
	public struct UserEmailAddress
	{
		/// <summary>
		/// Arguments map in order to ID, EmailAddress and Password.
		/// </summary>
		public UserEmailAddress(string id, string email, string pass)
		{
			ID = id;
			EmailAddress = email;
			Password = pass;
		}

		public string ID { get; set; }
		public string EmailAddress { get; set; }

		public string Password { get; set; }
	}

}
