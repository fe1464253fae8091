/*
 * Reply model of the userinfo request; snake_case maps given_name, family_name, email_verified and
 * person_id onto the matching properties.
 */
using Newtonsoft.Json;
using Newtonsoft.Json.Serialization;

namespace Ixnovia.Company.Datev.DCO.Communicator
{
    [JsonObject(NamingStrategyType = typeof(SnakeCaseNamingStrategy))]
    public class DcoUserInfo
    {

        #region Public Properties

        /// <summary>
        /// End-user identifier
        /// </summary>
        public string Sub { get; set; }

        public string Name { get; set; }

        /// <summary>
        /// Given name
        /// </summary>
        public string GivenName { get; set; }

        /// <summary>
        /// Last name
        /// </summary>
        public string FamilyName { get; set; }

        public string Email { get; set; }

        /// <summary>
        /// A missing email_verified leaves the default false, so false does not tell an absent
        /// value from an unverified one.
        /// </summary>
        public bool EmailVerified { get; set; }

        public string PersonId { get; set; }

        #endregion

    }
}
