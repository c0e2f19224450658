/*
 * Nine COM-visible modifier codes, 1 to 9. These are plain codes, not flags: combining mtNo (1)
 * with mtLight (2) by bitwise OR gives 3, which is mtExtra.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EModifierTypes
    /// </summary>
    [Guid("43A7BE85-D975-4BF4-8BD4-1DE5B74635C3")]
    public enum EModifierTypes
    {
        mtNo = 1,
        mtLight = 2,
        mtExtra = 3,
        mtAdd = 4,
        mtExchange = 5,
        mtHalf = 6,
        mtToppings = 7,
        mtBarMixer = 8,
        mtAll = 9,
    }
}
