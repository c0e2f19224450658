/*
 * Three COM-visible response-origin codes, 1 to 3. A value of 0 is unnamed.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCResponseOriginEnum
    /// </summary>
    [Guid("9289CD35-AC46-4922-AC85-5FB2EC948A0F")]
    public enum EDCResponseOriginEnum
    {
        rClient = 1,
        rServer = 2,
        rProcessor = 3,
    }
}
