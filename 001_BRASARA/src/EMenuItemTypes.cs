/*
 * Three COM-visible item category codes, 1 to 3. This type is distinct from EMenuItemType despite
 * the near-identical name.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EMenuItemTypes
    /// </summary>
    [Guid("CA7415FA-5A9C-458C-9755-00DE61EE2B71")]
    public enum EMenuItemTypes
    {
        PreparedFood = 1,
        SoftDrink = 2,
        BakeryPastry = 3,
    }
}
