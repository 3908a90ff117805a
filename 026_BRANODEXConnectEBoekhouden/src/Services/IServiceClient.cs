/*
 * Declares one operation that builds a Session from a user name and two security codes.
 */
namespace BRANODEX.Connect.EBoekhouden.Services
{
	public interface IServiceClient
	{
		Session CreateSession(string userName, string securityCode1, string securityCode2);
	}
}
