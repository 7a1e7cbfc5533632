/*
 * Extends tbListView with public rectangles and a MoveFoces flag that carry no logic of their own.
 * Mouse_MouseEnter gives the list keyboard focus.
 */
using System.Windows.Forms;
using System.Drawing;


namespace quameVik
{
    namespace Components
    {
        public class tbListViewEx : tbListView
        {
            public Rectangle mrectExportOne;
            public Rectangle mrectDeleteOne;
            public Rectangle mrectShareOne;
            public Rectangle SendButtonRect;

            private bool mMoveFoces = false;
            public bool MoveFoces
            {
                get { return mMoveFoces; }
                set { mMoveFoces = value; }
            }

            public tbListViewEx()
            {
            }

            void Mouse_MouseEnter(object sender, MouseEventArgs e)
            {
                this.Focus();
            }
        }
    }
}
