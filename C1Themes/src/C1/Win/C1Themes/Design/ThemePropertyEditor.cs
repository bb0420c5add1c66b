using System;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.ComponentModel;
using System.ComponentModel.Design;
using C1.Design;
using D = System.Windows.Forms.Design;

namespace C1.Win.C1Themes.Design
{
    /// <summary>
    /// Class UITypeEditor implementation for selecting theme names.
    /// </summary>
    public class ThemePropertyEditor : UITypeEditor
    {
        /// <summary>
        /// Indicates whether editor will be dropdown or modal.
        /// </summary>
        /// <param name="context">An ITypeDescriptorContext that can be used to gain additional context information.</param>
        /// <returns>A UITypeEditorEditStyle enumeration.</returns>
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            // we definetly need dropdown
            return UITypeEditorEditStyle.DropDown;
        }

        /// <summary>
        /// drop-down can be resizable
        /// </summary>
        public override bool IsDropDownResizable
        {
            // The drop-down opens at the control's 208x244 size and the user can resize it.
            get { return true; }
        }

        /// <summary>
        /// Edits the specified value using the editor style indicated by GetEditStyle.
        /// </summary>
        /// <param name="context">An ITypeDescriptorContext that can be used to gain additional context information.</param>
        /// <param name="provider">A service provider object through which editing services can be obtained.</param>
        /// <param name="value">The object to edit.</param>
        /// <returns>An instance of the value being edited.</returns>
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            // Without a provider or an editor service nothing can be shown, so the value is
            // returned unchanged.
            if (provider == null) return value;

            // get Editor Service
            D.IWindowsFormsEditorService service = provider.GetService(typeof(D.IWindowsFormsEditorService)) as D.IWindowsFormsEditorService;
            if (service == null) return value;

            DTE dte = default(DTE);
            // Project themes are registered before the selector is created because its list is
            // filled in the constructor.
            if (DTE.Initialize(provider, ref dte))
            {
                Project project = dte.ActiveProject;
                if (project.IsValid)
                {
                    // register the themes of the active project
                    C1ThemeControllerDesigner.RegisterProjectThemes(project);
                }
            } 
            // create dropdown list
            using (ThemePropertyEditorControl selector = new ThemePropertyEditorControl())
            {
                // set flag if editing Application theme
                if (context.PropertyDescriptor != null && context.PropertyDescriptor.Name == "ApplicationTheme")
                    selector.ShowDefaultTheme = false;
                else
                    selector.ShowDefaultTheme = true;
                // assign service and value
                selector.EditorService = service;
                // Set after ShowDefaultTheme, because changing that flag rebuilds the list and
                // clears any earlier selection. Only the ApplicationTheme property gets no
                // "(default)" item.
                selector.Value = value as string;
                // show drop-down and wait till user chooses the value or hits Escape
                service.DropDownControl(selector);
                // return new value
                return selector.Value;
            }
        }
    }
}
