/*
 * Six COM-visible CVV result codes, 1 to 6. The sixth is spelled NoResponseFromIssuer, without the
 * c prefix the others carry.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCCVVResponseEnum
    /// </summary>
    [Guid("3A645748-AD05-4463-8FB8-8AADF6FE548F")]
    public enum EDCCVVResponseEnum
    {
        cNoMatch = 1,
        cMatch = 2,
        cCVVNotProcessed = 3,
        cCVVNotProvided = 4,
        cCVVNotSupportedByIssuer = 5,
        NoResponseFromIssuer = 6,
    }
}
