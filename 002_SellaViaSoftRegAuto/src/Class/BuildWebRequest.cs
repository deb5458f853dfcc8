namespace SellaVia.SoftReg.Auto.Class
{
    public class BuildWebRequest
    {
        private readonly string _requestData;
        private UserData _UserData;

        private GlobalEnvironment _GlobalEnvironment = GlobalEnvironment.GetInstance();

        public BuildWebRequest(UserData userData)
        {
            _UserData = userData;

            // Values are inserted in this fixed order exactly as given, and null fields become
            // empty strings. The string is built once, so later changes to userData are not
            // reflected.
            _requestData = string.Format("agent={0}&guid={1}&request={2}&email={3}&company={4}&gender={5}&firstname={6}&lastname={7}&street={8}&postcode={9}&town={10}&country={11}&telephone={12}&marketing={13}&os={14}&language={15}",
                GlobalEnvironment.GetInstance().Agent,
                _UserData.GUID,
                _UserData.RequestCode,
                _UserData.Email,
                _UserData.Company,
                _UserData.Gender,
                _UserData.Firstname,
                _UserData.Lastname,
                _UserData.Street,
                _UserData.Postcode,
                _UserData.Town,
                _UserData.Country,
                _UserData.Phone,
                _UserData.Marketing,
                _UserData.Os,
                _UserData.Language);
        }

        public string RequestData
        {
            // Trim removes only leading and trailing whitespace.
            get { return _requestData.Trim(); }
        }
    }
}
