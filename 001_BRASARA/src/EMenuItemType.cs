/*
 * Two COM-visible codes, 1 and 2. This type is separate from the similarly named EMenuItemTypes.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EMenuItemType
    /// </summary>
    [Guid("541A7423-EE3E-4A35-BA2E-5FF55B17CA13")]
    public enum EMenuItemType
    {
        MenuItemOnly = 1,
        PopupHeaderItem = 2,
    }
}
