/*
 * Supplies support types for a Visual Basic style My namespace: a Computer subclass with an empty
 * constructor, a resource accessor that builds its ResourceManager on first use, and a module
 * property that hands back the MySettings default instance. These types share no state with each
 * other.
 */
namespace PrintList.My
{
	[global::System.ComponentModel.EditorBrowsable((global::System.ComponentModel.EditorBrowsableState.Never)), global::System.CodeDom.Compiler.GeneratedCode("MyTemplate", "8.0.0.0")]
	internal class MyComputer : global::Microsoft.VisualBasic.Devices.Computer
	{
		[global::System.Diagnostics.DebuggerHidden()]
		[global::System.ComponentModel.EditorBrowsable((global::System.ComponentModel.EditorBrowsableState.Never))]
		public MyComputer() : base()
		{
		}
	}
}
namespace PrintList.My.Resources
{

	[global::Microsoft.VisualBasic.CompilerServices.StandardModule(), global::Microsoft.VisualBasic.HideModuleName(), global::System.Diagnostics.DebuggerNonUserCode()]
	[global::System.CodeDom.Compiler.GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
	internal sealed class Resources
	{
		/// <summary>
		/// Stays null until ResourceManager is first read; every later read returns the same
		/// instance.
		/// </summary>
		private static global::System.Resources.ResourceManager resourceMan;
		private static global::System.Globalization.CultureInfo resourceCulture;

		[global::System.ComponentModel.EditorBrowsable((global::System.ComponentModel.EditorBrowsableState.Advanced))]
		internal static global::System.Resources.ResourceManager ResourceManager
		{
			get
			{
				if (object.ReferenceEquals(resourceMan, null))
				{
					// Resources are found by the base name "PrintList.Resources" inside the
					// assembly that holds this class.
					var temp = new global::System.Resources.ResourceManager("PrintList.Resources", typeof(Resources).Assembly);
					resourceMan = temp;
				}
				return resourceMan;
			}
		}

		/// <summary>
		/// Only stores and returns resourceCulture, which starts out null until something assigns
		/// it.
		/// </summary>
		[global::System.ComponentModel.EditorBrowsable((global::System.ComponentModel.EditorBrowsableState.Advanced))]
		internal static global::System.Globalization.CultureInfo Culture
		{
			get
			{
				return resourceCulture;
			}
			set
			{
				resourceCulture = value;
			}
		}
	}
}
namespace PrintList.My
{

	[global::Microsoft.VisualBasic.CompilerServices.StandardModule(), global::System.Diagnostics.DebuggerNonUserCode(), global::Microsoft.VisualBasic.HideModuleName()]
	internal sealed class MySettingsProperty
	{
		[global::System.ComponentModel.Design.HelpKeyword("My.Settings")]
		internal static global::PrintList.My.MySettings Settings
		{
			get
			{
				// Each read returns MySettings.Default, so every caller shares that one settings
				// object.
				return global::PrintList.My.MySettings.Default;
			}
		}
	}
}
