/*
 * Three COM-visible amount-basis codes, 1 to 3. The default value 0 matches no member.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EAmountBasis
    /// </summary>
    [Guid("289D68D6-F0D4-4E3A-969D-51995EB401BC")]
    public enum EAmountBasis
    {
        Percent = 1,
        Dollar = 2,
        MaxCharge = 3,
    }
}
