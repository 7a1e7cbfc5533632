/*
 * Form dock positions numbered 0 to 5, top row then bottom row, and then None as 6.
 */
namespace quameVik.Components {
    public enum FormDock {
        TopLeft = 0
          , TopCenter = 1
          , TopRight = 2
          , BottomLeft = 3
          , BottomCenter = 4
          , BottomRight = 5
          , None = 6
    }
}
