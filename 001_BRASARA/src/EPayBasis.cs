/*
 * Two COM-visible pay basis codes: Hourly is 1 and Salaried is 2.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EPayBasis
    /// </summary>
    [Guid("63602782-326C-406B-B4F7-37D6650003F8")]
    public enum EPayBasis
    {
        Hourly = 1,
        Salaried = 2,
    }
}
