using System;
using System.ComponentModel;
using System.ComponentModel.Design.Serialization;
using System.Drawing;
using System.Windows.Forms;
using NUnit.Framework;
using quameVik.Components;
using quameVik.CoreModule;

namespace quameVik.Tests
{
    [TestFixture]
    public class ControlsTests
    {
        /// <summary>Reaches the button's own mouse handlers, as the window's messages would.</summary>
        private class MouseButton : tbButton
        {
            public void Enter() { OnMouseEnter(EventArgs.Empty); }
            public void Down() { OnMouseDown(new MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)); }
            public void Up() { OnMouseUp(new MouseEventArgs(MouseButtons.Left, 1, 10, 10, 0)); }
            public void Leave() { OnMouseLeave(EventArgs.Empty); }
        }

        private static Bitmap Solid(int width, params Color[] frames)
        {
            Bitmap bmp = new Bitmap(width * frames.Length, 20);
            using (Graphics g = Graphics.FromImage(bmp))
                for (int i = 0; i < frames.Length; i++)
                    using (SolidBrush b = new SolidBrush(frames[i]))
                        g.FillRectangle(b, i * width, 0, width, 20);
            return bmp;
        }

        private static Color Centre(Control c)
        {
            using (Bitmap bmp = new Bitmap(c.Width, c.Height))
            {
                c.DrawToBitmap(bmp, new Rectangle(0, 0, c.Width, c.Height));
                return bmp.GetPixel(c.Width / 2, c.Height / 2);
            }
        }

        [Test]
        public void ButtonPaintsTheImageOfItsMouseState()
        {
            using (MouseButton b = new MouseButton { Size = new Size(20, 20) })
            {
                b.NormalImage = Solid(20, Color.Red);
                b.HoverImage = Solid(20, Color.Lime);
                b.DownImage = Solid(20, Color.Blue);
                Assert.AreEqual(Color.Red.ToArgb(), Centre(b).ToArgb(), "normal");
                b.Enter();
                Assert.AreEqual(Color.Lime.ToArgb(), Centre(b).ToArgb(), "hover");
                b.Down();
                Assert.AreEqual(Color.Blue.ToArgb(), Centre(b).ToArgb(), "pressed");
                b.Up();
                Assert.AreEqual(Color.Lime.ToArgb(), Centre(b).ToArgb(), "released inside");
                b.Leave();
                Assert.AreEqual(Color.Red.ToArgb(), Centre(b).ToArgb(), "left");
            }
        }

        [Test]
        public void ButtonCutsItsStateFromAStripImage()
        {
            using (MouseButton b = new MouseButton { Size = new Size(20, 20), ImageState = ImageState.FourState })
            {
                b.Image = Solid(20, Color.Red, Color.Lime, Color.Blue, Color.Yellow);
                Assert.AreEqual(Color.Red.ToArgb(), Centre(b).ToArgb(), "normal frame");
                b.Enter();
                b.Down();
                Assert.AreEqual(Color.Blue.ToArgb(), Centre(b).ToArgb(), "pressed frame");
                b.Enabled = false;
                Assert.AreEqual(Color.Yellow.ToArgb(), Centre(b).ToArgb(), "disabled frame, as the strip holds it");
            }
        }

        [Test]
        public void TextBoxDrawsItsLineBorderFadingToWhite()
        {
            using (tbTextBox box = new tbTextBox { Size = new Size(100, 24), BorderStyle = tbBorderStyle.FixedLine, BorderColor = Color.Red, BackColor = Color.Black })
            using (Bitmap bmp = new Bitmap(100, 24))
            {
                box.DrawToBitmap(bmp, new Rectangle(0, 0, 100, 24));
                Assert.AreEqual(Color.Red.ToArgb(), bmp.GetPixel(30, 23).ToArgb(), "the colour holds up to 40%");
                Assert.AreEqual(Color.White.ToArgb(), bmp.GetPixel(60, 23).ToArgb(), "white from 50%");
            }
        }

        [Test]
        public void BorderRadiusRoundTripsThroughItsConverter()
        {
            TypeConverter conv = TypeDescriptor.GetConverter(typeof(skBorderRadius));
            skBorderRadius mixed = new skBorderRadius(1, 2, 3, 4);
            Assert.AreEqual(mixed, conv.ConvertFromString(conv.ConvertToString(mixed)));

            // The designer writes a mixed radius with the four-value constructor, an even one with one value.
            InstanceDescriptor d = (InstanceDescriptor)conv.ConvertTo(mixed, typeof(InstanceDescriptor));
            Assert.AreEqual(mixed, d.Invoke());
            d = (InstanceDescriptor)conv.ConvertTo(new skBorderRadius(5), typeof(InstanceDescriptor));
            Assert.AreEqual(1, d.Arguments.Count);
            Assert.AreEqual(new skBorderRadius(5), d.Invoke());
        }

        [Test]
        public void SplitReadsBackThroughItsConverter()
        {
            TypeConverter conv = TypeDescriptor.GetConverter(typeof(skSplit));
            skSplit split = new skSplit(3, 4, 5, 6);
            skSplit read = (skSplit)conv.ConvertFrom(split.ToString());
            Assert.AreEqual(new[] { 3, 4, 5, 6 }, new[] { read.Left, read.Top, read.Right, read.Bottom });
            Assert.AreEqual(7, ((skSplit)conv.ConvertFrom("7")).All);
            Assert.Throws<NotSupportedException>(() => conv.ConvertFrom("1,2"));
        }

        [Test]
        public void LabelOfOneCharacterTakesOneRow()
        {
            int height = 0, lineHeight = 0;
            System.Threading.Thread t = new System.Threading.Thread(() =>
            {
                using (skLabel label = new skLabel { Width = 100 })
                {
                    label.skText = "A";
                    height = label.ClientSize.Height;
                    lineHeight = label.skTextFont.Height;
                }
            }) { IsBackground = true };
            t.Start();
            Assert.IsTrue(t.Join(10000), "measuring the label never ended");
            Assert.Less(height, 2 * lineHeight);
        }

        [Test]
        public void FlowPanelKeepsItsScrollbarAtTheRightEdgeWhenResized()
        {
            using (Form form = new Form { Size = new Size(600, 400) })
            using (skFlowLayoutPanelWithScroll panel = new skFlowLayoutPanelWithScroll { Size = new Size(200, 150) })
            {
                form.Controls.Add(panel);
                form.Show();
                Control bar = panel.Controls.Find("Scrollbar", false)[0];
                Size gap = new Size(panel.Width - bar.Right, panel.Height - bar.Bottom);
                panel.Size = new Size(300, 250);
                Assert.AreEqual(gap, new Size(panel.Width - bar.Right, panel.Height - bar.Bottom));
            }
        }

        [Test]
        public void FlowPanelThumbStaysWithTheContentOnTheWheel()
        {
            using (Form form = new Form { Size = new Size(600, 400) })
            using (skFlowLayoutPanelWithScroll panel = new skFlowLayoutPanelWithScroll { Size = new Size(200, 150) })
            {
                form.Controls.Add(panel);
                form.Show();
                for (int i = 0; i < 20; i++)
                    panel.AddControl(new Label { Size = new Size(180, 40) });
                skPanel content = (skPanel)panel.Controls.Find("flpContent", false)[0];
                skScrollbar bar = (skScrollbar)panel.Controls.Find("Scrollbar", false)[0];
                Message wheelDown = Message.Create(content.Handle, 0x20A, new IntPtr(-120 << 16), IntPtr.Zero);
                typeof(Control).GetMethod("WndProc", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).Invoke(content, new object[] { wheelDown });
                Assert.AreEqual(content.VerticalScroll.Value, bar.skValue);
            }
        }

        [Test]
        public void TreeNodeExpandsAndCollapsesItsChildren()
        {
            using (Form form = new Form())
            using (pdTreeView tree = new pdTreeView())
            {
                form.Controls.Add(tree);
                form.Show();
                pdTreeNode parent = tree.Nodes.Add("p", "Parent");
                pdTreeNode child = parent.ChildNodes.Add("c", "Child");
                pdTreeNode grandChild = child.ChildNodes.Add("g", "Grandchild");
                parent.ExpandAll();
                Assert.IsTrue(parent.IsExpanded && child.Visible && grandChild.Visible, "a full expand opens every level");

                parent.Collapse();
                Assert.IsFalse(parent.IsExpanded);
                Assert.IsFalse(child.Visible, "child hidden");
                Assert.IsFalse(grandChild.Visible, "every descendant hidden");

                child.Collapse();
                parent.Expand();
                Assert.IsTrue(parent.IsExpanded && child.Visible);
                Assert.IsFalse(grandChild.Visible, "a branch closed before stays closed");

                parent.CanCollapse = false;
                parent.Toggle();
                Assert.IsTrue(parent.IsExpanded, "a node that may not collapse stays open");

                parent.CanCollapse = true;
                parent.BeforeCollapse += (s, e) => e.Cancel = true;
                parent.Collapse();
                Assert.IsTrue(child.Visible, "a cancelled collapse hides nothing");
            }
        }

        [Test]
        public void TextDrawnOnABackgroundStaysVisible()
        {
            using (Bitmap bmp = new Bitmap(200, 60))
            using (Graphics g = Graphics.FromImage(bmp))
            using (Font font = new Font(FontFamily.GenericSansSerif, 28, FontStyle.Bold))
            {
                g.Clear(Color.White);
                Rectangle drawn = skGuiHelper.DrawString(g, "WWW", Color.Black, font, new Rectangle(0, 0, 200, 60), ContentAlignment.MiddleCenter, Padding.Empty, Color.Red);
                bool textSeen = false;
                for (int x = drawn.Left; x < drawn.Right && !textSeen; x++)
                    for (int y = drawn.Top; y < drawn.Bottom && !textSeen; y++)
                        textSeen = bmp.GetPixel(x, y).R < 64;
                Assert.IsTrue(textSeen, "the background covers the text");
            }
        }

        [Test]
        public void SolidLineAfterADashedOneHasNoGaps()
        {
            using (Bitmap bmp = new Bitmap(200, 40))
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                skGuiHelper.DrawLine(g, new Point(0, 10), new Point(200, 10), Color.Blue, 2, null);
                skGuiHelper.DrawLine(g, new Point(0, 30), new Point(200, 30), Color.Blue, 2);
                for (int x = 5; x < 195; x++)
                    Assert.Less(bmp.GetPixel(x, 30).R, 128, "gap at x=" + x);
            }
        }

        [Test]
        public void DisabledStripShowsItsFlaggedFrame()
        {
            using (Bitmap strip = Solid(20, Color.Red, Color.Lime, Color.Blue))
            using (Bitmap bmp = new Bitmap(20, 20))
            using (Graphics g = Graphics.FromImage(bmp))
            {
                skGuiHelper.DrawImage(g, new Rectangle(0, 0, 20, 20), new skSplit("0;0,0,1"), strip, false, skMouseState.MouseLeave, skImageState.ThreeState);
                Assert.AreEqual(Color.Blue.ToArgb(), bmp.GetPixel(10, 10).ToArgb());
            }
        }

        [Test]
        public void TextBesideACentredIconStartsAfterTheIcon()
        {
            Rectangle rect = new Rectangle(0, 0, 200, 40);
            Size icon = new Size(20, 20), text = new Size(60, 16);
            Point origin = skGuiHelper.CalcImageOrigin(rect, icon, skImageAlignment.MiddleCenter, Padding.Empty, text, 4, false);
            Rectangle textRect = skGuiHelper.CalcTextRect(rect, icon, skImageAlignment.MiddleCenter, Padding.Empty, text, 4, false);
            Assert.AreEqual(origin.X + icon.Width + 4, textRect.Left);
        }

        [Test]
        public void LabelTextEndingInAnEmptyLineIsDrawn()
        {
            using (Bitmap bmp = new Bitmap(200, 100))
            using (Graphics g = Graphics.FromImage(bmp))
            using (Font font = new Font(FontFamily.GenericSansSerif, 10))
            {
                int bottom = skGuiHelper.DrawLabel(g, "ab\n\n", new Rectangle(0, 0, 200, 100), Color.Black, font, ContentAlignment.TopLeft, Padding.Empty);
                Assert.Greater(bottom, font.Height);
            }
        }

        [Test, Timeout(10000)]
        public void TreeNodeAddedTwiceUnderOneKeyIsListedOnce()
        {
            using (Form form = new Form())
            using (skTreeView tree = new skTreeView())
            {
                form.Controls.Add(tree);
                form.Show();
                skTreeNode first = tree.Nodes.Add("a", "First");
                skTreeNode other = tree.Nodes.Add("b", "Other");
                Assert.AreSame(first, tree.Nodes.Add("a", "Again"));
                Assert.AreSame(first, other.ChildNodes.Add("a", "Elsewhere"));
                Assert.AreEqual(2, tree.Nodes.Count);
                Assert.AreEqual(0, other.ChildNodes.Count);
            }
        }
    }
}
