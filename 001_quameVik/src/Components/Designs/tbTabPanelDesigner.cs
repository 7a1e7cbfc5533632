/*
 * Provides design-time support for tbTabPanel as a container. It offers an empty verb list and, on
 * each component change the designer host reports, repaints the panel and its child controls.
 */
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Windows.Forms.Design;

namespace quameVik.Components.Designs
{
	internal class tbTabPanelDesigner : ParentControlDesigner
	{
		private DesignerVerbCollection verbs;

		public override DesignerVerbCollection Verbs
		{
			get
			{
				return verbs;
			}
		}

		public tbTabPanelDesigner()
		{
		}

		public override void Initialize(IComponent component)
		{
			base.Initialize(component);
			verbs = new DesignerVerbCollection();
			// The change service can be absent, and then no repaint hook is attached.
			IComponentChangeService changeService = (IComponentChangeService)GetService(typeof(IComponentChangeService));
			if (changeService != null)
			{
				changeService.ComponentChanged += OnComponentChanged;
			}
		}

		private void OnComponentChanged(object sender, ComponentChangedEventArgs e)
		{
			tbTabPanel panel = Control as tbTabPanel;
			if (panel != null)
			{
				panel.Invalidate(true);
			}
		}
	}
}
