using System.Web.Services.Protocols;

// SOAP header of Service.UploadFile2: the caller's user name and password.
public class AuthHeader : SoapHeader
{
    public string Username;
    public string Password;
}
