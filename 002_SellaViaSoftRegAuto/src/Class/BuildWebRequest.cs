/*
 * Builds a URL-encoded form body for a registration request from a UserData snapshot and the
 * shared agent value; callers read it through RequestData.
 */
namespace SellaVia.SoftReg.Auto.Class
{
    public class BuildWebRequest
    {
        private readonly string _requestData;
        private UserData _UserData;

        private GlobalEnvironment _GlobalEnvironment = GlobalEnvironment.GetInstance();

        public BuildWebRequest(UserData userData)
        {
            // Agent, GUID and RequestCode go in without Enc, so they are not escaped.
            _UserData = userData;

            // Values are inserted in this fixed order, the user's fields URL-encoded, and null
            // fields become empty strings. The string is built once, so later changes to userData
            // are not reflected.
            _requestData = string.Format("agent={0}&guid={1}&request={2}&email={3}&company={4}&gender={5}&firstname={6}&lastname={7}&street={8}&postcode={9}&town={10}&country={11}&telephone={12}&marketing={13}&os={14}&language={15}",
                GlobalEnvironment.GetInstance().Agent,
                _UserData.GUID,
                _UserData.RequestCode,
                Enc(_UserData.Email),
                Enc(_UserData.Company),
                Enc(_UserData.Gender),
                Enc(_UserData.Firstname),
                Enc(_UserData.Lastname),
                Enc(_UserData.Street),
                Enc(_UserData.Postcode),
                Enc(_UserData.Town),
                Enc(_UserData.Country),
                Enc(_UserData.Phone),
                Enc(_UserData.Marketing),
                Enc(_UserData.Os),
                Enc(_UserData.Language));
        }

        /// <summary>
        /// Returns empty for null, otherwise percent-encodes ToString() as UTF-8: "Müller &amp; Co"
        /// becomes "M%C3%BCller%20%26%20Co", so a value cannot add its own &amp; or = pairs.
        /// </summary>
        private static string Enc(object value)
        {
            return value == null ? string.Empty : System.Uri.EscapeDataString(value.ToString());
        }

        public string RequestData
        {
            get { return _requestData.Trim(); }
        }
    }
}
