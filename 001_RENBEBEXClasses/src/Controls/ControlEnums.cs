using System;

namespace RENBEBEX.Classes.Controls
{
    public enum ListBoxSelectTypes
    {
        None,
        Single,
        Multiple
    }

    public enum PictureBoxExtSizeLogic
    {
        Normal,
        StrechImage,
        ResizeControl
    }

    public enum StringWrapperLogic
    {
        Lazy,
        Aggressive
    }

    /// <summary>
    /// Values run 1 to 3 with no zero member, so default(TextOverflowStyles) is none of them.
    /// </summary>
    public enum TextOverflowStyles
    {
        Truncate = 1,
        Ellipsis = 2,
        Wrap = 3
    }
}
