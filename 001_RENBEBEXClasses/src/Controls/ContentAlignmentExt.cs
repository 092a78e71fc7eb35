namespace RENBEBEX.Classes.Controls
{
    /// <summary>
    /// Runs row by row, three to a row, so value / 3 is the row (top, middle, bottom) and
    /// value % 3 the column (left, center, right). CenterLeft and Left are other names for
    /// MiddleLeft.
    /// </summary>
    public enum ContentAlignmentExt
    {
        TopLeft,
        TopCenter,
        TopRight,
        MiddleLeft,
        MiddleCenter,
        MiddleRight,
        BottomLeft,
        BottomCenter,
        BottomRight,
        CenterLeft = MiddleLeft,
        Left = MiddleLeft
    }
}
