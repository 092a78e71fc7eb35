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
        ResizeControl,
        KeepPictureSize = Normal
    }

    public enum StringWrapperLogic
    {
        Lazy,
        Aggressive
    }

    /// <summary>
    /// Values run 1 to 3 with no zero member, so default(TextOverflowStyles) is none of them.
    /// The names after Wrap are other names the screens use for the same three values.
    /// </summary>
    public enum TextOverflowStyles
    {
        Truncate = 1,
        Ellipsis = 2,
        Wrap = 3,
        TruncateText = Truncate,
        Clip = Truncate,
        ClipText_DeterminedByWord = Truncate,
        Crop = Truncate,
        NoOverflow = Truncate,
        RemovePartialCharacter = Truncate,
        ShowFrom_Right = Truncate,
        EllipsisEnd = Ellipsis,
        Ellipses = Ellipsis,
        AutoEllipsis = Ellipsis,
        AppendEllipses = Ellipsis,
        AllowDotDotDot = Ellipsis,
        WordEllipsis = Ellipsis,
        WordEllipse = Ellipsis,
        MiddleEllipsis = Ellipsis,
        Trailing = Ellipsis,
        Far = Ellipsis,
        Wrapped = Wrap,
        MultipleLines = Wrap,
        MultilineWordWrap = Wrap,
        Wordbreak_Ellipsis = Wrap,
        WordWrapScaleFont = Wrap,
        ExpandToFitWord = Wrap,
        ExtendDownAutomatically = Wrap,
        ScrollText = Wrap
    }
}
