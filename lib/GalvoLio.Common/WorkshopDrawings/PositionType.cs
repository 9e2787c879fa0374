using System;

namespace GalvoLio.WorkshopDrawings.TextNote
{
    /// <summary>
    /// The sides of an element (in its view) a cut, an opening or a note is at; several at once.
    /// </summary>
    [Flags]
    public enum PositionType
    {
        None = 0,
        Top = 1,
        Bottom = 2,
        Left = 4,
        Right = 8,
        Front = 16,
        Back = 32,
        FrontBack = Front | Back,
        LeftRight = Left | Right
    }
}
