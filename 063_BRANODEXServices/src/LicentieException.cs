namespace BRANODEX.Services
{
    /// <summary>
    /// Carries a license error code next to the message, so callers can branch on the code rather
    /// than parse the text.
    /// </summary>
    public class LicentieException : ServiceException
    {
        #region Constructors and Destructors

        /// <summary>
        /// Constructor om een LicentieException aan te maken.
        /// </summary>
        /// <param name="errorCode">De code van de fout.</param>
        /// <param name="message">Een omschrijving van de fout.</param>
        public LicentieException(LicentieError errorCode, string message)
            : base(message)
        {
            // Set once here; the property has no setter after construction.
            ErrorCode = errorCode;
        }

        #endregion

        #region Properties

        /// <summary>
        /// Geef de code van de fout.
        /// </summary>
        public LicentieError ErrorCode { get; }

        #endregion
    }
}
