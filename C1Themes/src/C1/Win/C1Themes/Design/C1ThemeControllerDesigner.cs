/*
 * Gives the theme controller component its design-time behavior. It listens to designer
 * transactions and component changes. Themeable components added inside a transaction get the
 * "(default)" theme, removed components lose their theme entry, and removing the controller itself
 * resets its attached controls. When this designer becomes active again, it re-registers theme
 * files found in the active project, reloads the application theme from the project's App.config
 * and reapplies themes that were missing. The design-time-only ApplicationTheme and
 * ApplicationThemeSettings properties write their values into App.config, creating it from an
 * embedded template when needed. An action list offers editing, adding a theme file and reloading
 * themes.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Configuration;
using System.Drawing.Design;
using System.IO;
using C1.Design;
using System.Collections.Generic;
using System.Windows.Forms;
using C1.Util.Design;

namespace C1.Win.C1Themes.Design
{
	/// <summary>
	/// Designer for the C1ThemeController component.
	/// </summary>
	public class C1ThemeControllerDesigner : ComponentDesigner
	{
		#region overrides

		/// <summary>
		/// Runs before a component is deleted. When that component is this controller, it clears
		/// the controller's attachments. This is skipped once the root designer is disposed,
		/// because closing the form removes every component and that teardown should not touch the
		/// controller.
		/// </summary>
		private void OnComponentRemoving(object sender, ComponentEventArgs e)
		{
			if (!_isFormClosed)
			{
				// Compares by reference through object, so only this exact controller instance
				// matches.
				if ((object)this.ThemeController == e.Component)
				{
					this.ThemeController.ResetAttachedControls();
				}
			}
		}

		/// <summary>
		/// After a themeable component is removed, setting its theme to null drops its entry on the
		/// controller. This is ignored once the form has closed.
		/// </summary>
		private void OnComponentRemoved(object sender, ComponentEventArgs e)
		{
			if (!_isFormClosed)
			{
				if (this.ThemeController != null)
				{
					if (C1ThemeController.IsObjectThemeable(e.Component))
					{
						this.ThemeController.SetTheme(e.Component, null);
					}
				}
			}
		}

		/// <summary>
		/// Only components added while a designer transaction is open get the default theme.
		/// Additions outside a transaction are left untouched.
		/// </summary>
		private void OnComponentAdded(object sender, ComponentEventArgs e)
		{
			if (_isTransaction)
			{
				if (!C1ThemeController.IsObjectThemeable(e.Component)) return;

				if (this.ThemeController != null)
				{
					// "(default)" is passed as the theme name for new components rather than null,
					// which would remove the entry.
					this.ThemeController.SetTheme(e.Component, "(default)");
				}
			}
		}

		private void DesignerTransaction_Closed(object sender, DesignerTransactionCloseEventArgs e)
		{
			_isTransaction = false;
		}

		/// <summary>
		/// Paired with DesignerTransaction_Closed so that _isTransaction is true only between a
		/// host transaction's open and close.
		/// </summary>
		private void DesigmerTransaction_Opened(object sender, EventArgs e)
		{
			_isTransaction = true;
		}

		/// <summary>
		/// Marks the form as closed when the disposed designer has the same root component as this
		/// designer's host. From then on both removal handlers do nothing.
		/// </summary>
		private void DesignerHost_Disposed(object sender, DesignerEventArgs e)
		{
			if (e.Designer.RootComponent == _designerHost.RootComponent)
			{
				_isFormClosed = true;
			}
		}

		private void DesignerHost_Created(object sender, DesignerEventArgs e)
		{
		}

		/// <summary>
		/// Runs whenever the IDE switches designers, and acts only when this designer's host
		/// becomes active. It re-registers project themes, then reapplies themes that were
		/// unregistered before the refresh if all of them now resolve, or else warns about the
		/// first one still missing. The _applicationThemeUpdating guard makes it ignore activation
		/// events raised while UpdateDesigTimeThemes is running.
		/// </summary>
		private void DesignerHost_ActiveDesignerChanged(object sender, ActiveDesignerEventArgs e)
		{
			if (_applicationThemeUpdating) return;

			if (_designerEventService.ActiveDesigner != null)
			{
				if (_designerEventService.ActiveDesigner == _designerHost)
				{
					C1ThemeController tc = ThemeController;
					// Snapshot taken before the refresh so it can be compared afterwards. For
					// example, {"Blue"} before and an empty list after means Blue was just
					// registered from the project and must be reapplied.
					string[] unregisteredThemes = C1ThemeController.UnregisteredThemes;
					// refresh themes
					Project project = this.GetActiveProject();
					// With no valid active project nothing is refreshed, and the snapshot is
					// discarded.
					if (!project.IsValid) return;

					UpdateDesigTimeThemes(project);

					// Also entered when only ApplicationTheme is set. In that case the
					// BeginInit/EndInit pair still runs even though there is nothing to reapply.
					if (unregisteredThemes.Length > 0 || ApplicationTheme != null)
					{
						string[] unregisteredThemesNew = C1ThemeController.UnregisteredThemes;
							
						if (unregisteredThemesNew.Length == 0)
						{
							((ISupportInitialize)tc).BeginInit();

							if (unregisteredThemes.Length > 0)
							{
								// Clearing Theme and restoring the same name makes the setter run
								// again with the now-registered theme before the listed themes are
								// reapplied.
								string theme = tc.Theme;
								tc.Theme = null;
								tc.Theme = theme;
								tc.ReapplyThemes(unregisteredThemes);
							}

							((ISupportInitialize)tc).EndInit();
						}
						else
						{
							// Only the first still-unregistered name appears in the warning; any
							// further missing names are not listed.
							WarningForm.ShowWarning(string.Format(Strings.C1ThemeController.ThemeNotFound, unregisteredThemesNew[0]), "Software\\VelteNor\\C1Themes\\ThemeCanNotBeUsedWarning");
						}
					}
				}
			}
		}
		#endregion

		#region ** fields
		// configuration file
		private const string ConfigFile = "App.config";
		// folder in the project to hold *.c1theme and *.c1themez files
		internal const string ThemesFolderName = "Themes";
		// signals about adding AppConfig file to the project
		private const string _disableAddAppConfigQuestionToRegistryPath = @"Software\VelteNor\C1Themes\DisableAddAppConfigQuestion";
		// signals about adding ApplicationTheme setting to the AppConfig file
		private const string _disableAddApplicationThemeSettingQuestionToRegistryPath = @"Software\VelteNor\C1Themes\DisableAddApplicationThemeSettingQuestion";

		/// <summary>
		/// True between TransactionOpened and TransactionClosed; decides whether OnComponentAdded
		/// assigns the default theme.
		/// </summary>
		private bool _isTransaction = false;
		/// <summary>
		/// Becomes true when the root designer is disposed and is never reset, which silences both
		/// removal handlers for good.
		/// </summary>
		private bool _isFormClosed = false;
		private IDesignerHost _designerHost;
        private IComponentChangeService _componentChangeService;
        private IDesignerEventService _designerEventService;
        // action lists collection
        private DesignerActionListCollection actionLists;
        /// <summary>
        /// True only while UpdateDesigTimeThemes runs, so re-entrant activation events are ignored.
        /// </summary>
        private bool _applicationThemeUpdating = false;
		#endregion

		#region ** constructor(s)
		/// <summary>
		/// Initializes a new instance of the <see cref="C1ThemeControllerDesigner"/> class.
		/// </summary>
		public C1ThemeControllerDesigner()
			: base()
		{
		}
		#endregion ** constructor(s)

		#region ** designer finalizer

		/// <summary>
		/// Detaches every handler attached in Initialize. The designer event service is looked up
		/// again from the site before its three handlers are removed.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
                if (_componentChangeService != null)
                    {
                        _componentChangeService.ComponentRemoving -=
                            new ComponentEventHandler(OnComponentRemoving);
                        _componentChangeService.ComponentAdded -=
                            new ComponentEventHandler(OnComponentAdded);
                        _componentChangeService.ComponentRemoved -=
                            new ComponentEventHandler(OnComponentRemoved);
                    }

                    if (_designerHost != null)
                    {
                        _designerHost.TransactionOpened -= DesigmerTransaction_Opened;
                        _designerHost.TransactionClosed -= DesignerTransaction_Closed;
                    }

                    _designerEventService =
                        GetService(typeof(IDesignerEventService)) as IDesignerEventService;

                    if (_designerEventService != null)
                    {
                        _designerEventService.ActiveDesignerChanged -= DesignerHost_ActiveDesignerChanged;
                        _designerEventService.DesignerCreated -= DesignerHost_Created;
                        _designerEventService.DesignerDisposed -= DesignerHost_Disposed;
                    }
			}
			base.Dispose(disposing);
		}
		#endregion ** designer finalizer

		#region ** properties and overrides

		#region ** overrides
		/// <summary>
		/// Adjusts the set of properties the component will expose through a TypeDescriptor.
		/// </summary>
		/// <param name="properties">Properties of component</param>
		protected override void PreFilterProperties(IDictionary properties)
		{
			// overriding base class method
			base.PreFilterProperties(properties);

			// Adds a designer-owned ApplicationTheme entry to the controller's property grid. The
			// descriptor's component type is this designer, so the grid reads and writes the
			// designer's ApplicationTheme property. It is design-only and hidden from
			// serialization, so nothing is emitted into the form's code; the value persists
			// through App.config instead.
			properties["ApplicationTheme"] = TypeDescriptor.CreateProperty(typeof(C1ThemeControllerDesigner), "ApplicationTheme",
			                                                               typeof(string),
			                                                               DesignOnlyAttribute.Yes, new NonSerializedAttribute(),
			                                                               new DesignerSerializationVisibilityAttribute(
			                                                               	DesignerSerializationVisibility.Hidden),
			                                                               new EditorAttribute(
			                                                               	typeof(ThemePropertyEditor),
			                                                               	typeof(UITypeEditor)),
			                                                               new C1CategoryAttribute("Themes"),
			                                                               new C1DescriptionAttribute(
			                                                               	"C1ThemeControllerDesigner.ApplicationTheme",
			                                                               	"Gets or sets the application-wide default theme name."));
		}

		public override void Initialize(IComponent component)
		{
			// Base initialization comes first so that GetService can resolve services through the
			// component's site in the private Initialize.
			base.Initialize(component);

			this.Initialize();
		}

		/// <summary>
		/// Initializes a component with designer-specific default values.
		/// </summary>
		/// <param name="defaultValues">Default values</param>
		public override void InitializeNewComponent(IDictionary defaultValues)
		{
			base.InitializeNewComponent(defaultValues);

			// Opens the editor form as soon as a new controller is placed on a designer.
			C1ThemeControllerEditorForm.DoEdit(this);
		}
        #endregion

        /// <summary>
        /// Collects the themeable components of the root component's container, in container order.
        /// Returns null when the host, root component, site or container is missing; an empty list
        /// means there simply are none.
        /// </summary>
        public List<object> GetListOfThemeableObjects()
		{
			if (_designerHost == null) return null;
			if (_designerHost.RootComponent == null || _designerHost.RootComponent.Site == null || _designerHost.RootComponent.Site.Container == null)
			{
                return null;
			}

			var objList = new List<object>();

			IContainer container = _designerHost.RootComponent.Site.Container;
			for (int i = 0; i < container.Components.Count; i++)
			{
				if (C1ThemeController.IsObjectThemeable(container.Components[i]))
				{
					objList.Add(container.Components[i]);
				}
			}

			return objList;
		}

		/// <summary>
		/// Reload themes added to active project.
		/// </summary>
		/// <returns><b>true</b> if themes was reloaded; <b>false</b> otherwise</returns>
		public bool ReloadDesignTimeThemes()
		{
			// Re-reads every project theme file whose theme name is already registered and copies
			// its contents into the registered theme object, so existing references see the
			// change. Unregistered names and files that fail to load are skipped. Returns false,
			// and refreshes nothing, when there is no valid project or no qualifying theme files.
			Project project = this.GetActiveProject();
			if (!project.IsValid) return false;

			List<ThemeFileEntry> designTimeThemes= new List<ThemeFileEntry>();
			GetDesignTimeThemes(project.ProjectItems, designTimeThemes);
			if (designTimeThemes.Count <= 0)
			{
				return false;
			}

			// Holds the shared theme lock while registered themes are overwritten, so other code
			// that locks ThemesLock never sees a half-updated theme.
			lock (C1ThemeController.ThemesLock)
			{
				foreach (ThemeFileEntry theme in designTimeThemes)
				{
					C1Theme registeredTheme = C1ThemeController.GetThemeByName(theme.ThemeName, false);
					if (registeredTheme != null)
					{
						C1Theme t = new C1Theme();
						try
						{
							t.Load(theme.FileItem.FileName);
						}
						catch
						{
							continue;
						}
						// AssignFrom runs only after a complete, successful Load into a fresh
						// theme, so a broken file leaves the registered theme unchanged.
						registeredTheme.AssignFrom(t);
					}
				}
			}

			// Controls are refreshed once, after all themes are updated, and outside the lock.
			C1ThemeController.UpdateAllAttachedControls();

			return true;
		}

		/// <summary>
		/// Gets the IDesignerHost of this component.
		/// </summary>
		public IDesignerHost DesignerHost
		{
			get
			{
				return _designerHost;
			}
		}

		/// <summary>
		/// Gets the IComponentChangeService object of this component.
		/// </summary>
		public IComponentChangeService ChangeService
		{
			get
			{
				return _componentChangeService;
			}
		}

        public override DesignerActionListCollection ActionLists
        {
            get
            {
                // The collection is built on first access and reused afterwards. Edit, add and
                // reload come first, followed by the about list.
                if (actionLists == null)
                {
                    actionLists = new DesignerActionListCollection();
                    actionLists.Add(new C1ThemeControllerActionList(this));
                    actionLists.Add(new C1AboutActionList(this.Component, this.Component, string.Format(DesignStrings.AboutFmt, this.Component.GetType().Name), this.Component.GetType().Name));
                }

                return actionLists;
            }
        }

        public C1ThemeController ThemeController
        {
            // The component is cast through object to the controller type; this designer is only
            // meant to be attached to C1ThemeController.
            get { return (C1ThemeController)(object)this.Component; }
        }

		#region ** properties (design-time only)

		/// <summary>
		/// Gets or sets the name of default application theme.
		/// </summary>
        [C1Category("Themes")]
		[C1Description("C1ThemeControllerDesigner.ApplicationTheme",
			"Gets or sets the name of default application theme.")]
		public string ApplicationTheme
		{
			get
			{
				return C1ThemeController.ApplicationTheme;
			}

            // Returns early on an unchanged value or while the host is loading. It applies the
            // theme immediately, then persists it as the C1ApplicationTheme app setting. If the
            // project has no App.config, one is created from the embedded AppConfigTemplate.xml
            // resource (with the user's consent) and added to the project. An existing config
            // under source control is checked out first.
            set
            {
                if (C1ThemeController.ApplicationTheme == value) return;
				// While the document is loading, no theme is applied, no question is asked and
				// App.config is not written.
				if (_designerHost.Loading) return;

                // Applied before any project lookup, so the live theme changes even when the value
                // cannot be saved to App.config.
                C1ThemeController.SetApplicationTheme(value, true, true);

				Project project = this.GetActiveProject();
				if (!project.IsValid) return;

				ProjectItem appConfig = GetAppConfig(project);

				bool isNewAppConfig = false;
				string fileName = null;

				if (!appConfig.IsValid)
				{
					// try to add App.config to project

					Type type = this.GetType();
					string[] resourceNames = type.Assembly.GetManifestResourceNames();
					string appConfigTemplateResourceName = null;
					// Takes the first manifest resource whose name contains the template file
					// name; without one, the value stays applied but unsaved.
					foreach (string resourceName in resourceNames)
					{
						if (resourceName.Contains("AppConfigTemplate.xml"))
						{
							appConfigTemplateResourceName = resourceName;
							break;
						}
					}
					if (appConfigTemplateResourceName == null) return;

					if (!AskQuestion(
						string.Format(DesignStrings.AddAppConfigQuestion, ConfigFile,
						System.IO.Path.GetFileName(project.FileName)), _disableAddAppConfigQuestionToRegistryPath)) return;

					// The new App.config goes beside the project file.
					fileName = Path.GetDirectoryName(project.FileName) + @"\" + ConfigFile;

					// An App.config already on disk but not part of the project is reused as it is
					// and only added to the project.
					if (!File.Exists(fileName))
					{
						using (Stream stream = type.Assembly.GetManifestResourceStream(appConfigTemplateResourceName))
						{
							using (FileStream fileStream = new FileStream(fileName, FileMode.Create))
							{
								byte[] buffer = new byte[stream.Length];
								stream.Read(buffer, 0, buffer.Length);
								fileStream.Write(buffer, 0, buffer.Length);
							}
						}
					}

					project.ProjectItems.AddFromFileCopy(fileName);
					// Marks the config as new so that the second question below, about adding the
					// setting, is skipped; the user has already agreed to a config file.
					isNewAppConfig = true;
				}
				else
				{
					SourceControl sourceControl = this.GetSourceControl();
					if (sourceControl.IsValid)
					{
						// Source control errors are swallowed. If the checkout failed, the save
						// below may throw and is then reported in the catch block.
						try
						{
							if (sourceControl.IsItemUnderSCC(appConfig.FileName))
							{
								if (!sourceControl.IsItemCheckedOut(appConfig.FileName))
								{
									sourceControl.CheckOutItem(appConfig.FileName);
								}
							}
						}
						catch
						{ }
					}
					fileName = appConfig.FileName;
				}

				try
				{
					ExeConfigurationFileMap map = new ExeConfigurationFileMap();
					map.ExeConfigFilename = fileName;
					// Maps the project's App.config explicitly, so that file is edited rather than
					// the configuration of the process hosting the designer.
					Configuration config = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None);
					if (config != null)
					{
                        KeyValueConfigurationElement appTheme = config.AppSettings.Settings["C1ApplicationTheme"];
						// A missing setting is added only after the user agrees, unless the config
						// was just created; an existing setting is overwritten without asking.
						if (appTheme == null)
						{
							if (!isNewAppConfig)
							{
								if (!AskQuestion(
									string.Format(DesignStrings.AddApplicationThemeSettingQuestion, appConfig.Name), _disableAddApplicationThemeSettingQuestionToRegistryPath)) return;
							}
                            config.AppSettings.Settings.Add("C1ApplicationTheme", value);
						}
						else
						{
							appTheme.Value = value;
						}
						config.Save();
					}
				}
				catch (Exception e)
				{
					// Any failure while opening or saving the configuration is shown in a message
					// box instead of propagating to the property grid.
					MessageBox.Show(string.Format(DesignStrings.CannotChangeValueInAppConfig, appConfig.Name, e.Message),
						Strings.Error, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
		}

		/// <summary>
		/// Hidden from the property grid. The setter follows the same App.config path as
		/// ApplicationTheme but stores the value under C1ApplicationThemeSettings. Unlike that
		/// setter, it has no equality or loading check, and after assigning the settings it
		/// reapplies the current application theme.
		/// </summary>
		[Browsable(false)]
		public C1ThemeSettings ApplicationThemeSettings
		{
			get
			{
				return C1ThemeController.ApplicationThemeSettings;
			}
			set
			{
                C1ThemeController.ApplicationThemeSettings = value;

                C1ThemeController.SetApplicationTheme(this.ApplicationTheme, true, true);

				Project project = this.GetActiveProject();
				if (!project.IsValid) return;

				ProjectItem appConfig = GetAppConfig(project);

				bool isNewAppConfig = false;
				string fileName = null;

				if (!appConfig.IsValid)
				{
					// try to add App.config to project

					Type type = this.GetType();
					string[] resourceNames = type.Assembly.GetManifestResourceNames();
					string appConfigTemplateResourceName = null;
					foreach (string resourceName in resourceNames)
					{
						if (resourceName.Contains("AppConfigTemplate.xml"))
						{
							appConfigTemplateResourceName = resourceName;
							break;
						}
					}
					if (appConfigTemplateResourceName == null) return;

					if (!AskQuestion(
						string.Format(DesignStrings.AddAppConfigQuestion, ConfigFile,
						System.IO.Path.GetFileName(project.FileName)), _disableAddAppConfigQuestionToRegistryPath)) return;

					fileName = Path.GetDirectoryName(project.FileName) + @"\" + ConfigFile;

					if (!File.Exists(fileName))
					{
						using (Stream stream = type.Assembly.GetManifestResourceStream(appConfigTemplateResourceName))
						{
							using (FileStream fileStream = new FileStream(fileName, FileMode.Create))
							{
								byte[] buffer = new byte[stream.Length];
								stream.Read(buffer, 0, buffer.Length);
								fileStream.Write(buffer, 0, buffer.Length);
							}
						}
					}

					project.ProjectItems.AddFromFileCopy(fileName);
					isNewAppConfig = true;
				}
				else
				{
					SourceControl sourceControl = this.GetSourceControl();
					if (sourceControl.IsValid)
					{
						try
						{
							if (sourceControl.IsItemUnderSCC(appConfig.FileName))
							{
								if (!sourceControl.IsItemCheckedOut(appConfig.FileName))
								{
									sourceControl.CheckOutItem(appConfig.FileName);
								}
							}
						}
						catch
						{ }
					}
					fileName = appConfig.FileName;
				}
				
				try
				{
					ExeConfigurationFileMap map = new ExeConfigurationFileMap();
					map.ExeConfigFilename = fileName;
					Configuration config = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None);
					if (config != null)
					{
                        KeyValueConfigurationElement appTheme = config.AppSettings.Settings["C1ApplicationThemeSettings"];
						if (appTheme == null)
						{
							if (!isNewAppConfig)
							{
								if (!AskQuestion(
									string.Format(DesignStrings.AddApplicationThemeSettingQuestion, appConfig.Name), _disableAddApplicationThemeSettingQuestionToRegistryPath)) return;
							}
                            // A null value is stored as null; otherwise the ToString form of the
                            // settings is written.
                            config.AppSettings.Settings.Add("C1ApplicationThemeSettings", value == null ? null : value.ToString());
						}
						else
						{
							appTheme.Value = value == null ? null : value.ToString();
						}
						config.Save();
					}
				}
				catch (Exception e)
				{
					MessageBox.Show(string.Format(DesignStrings.CannotChangeValueInAppConfig, appConfig.Name, e.Message),
						Strings.Error, MessageBoxButtons.OK, MessageBoxIcon.Error);
				}
			}
		}
		#endregion ** properties (design-time only)

		#endregion ** properties and overrides

		#region ** methods

		/// <summary>
		/// Resolves the three services from the site and subscribes to their events. A missing
		/// service leaves its field null and its handlers unattached.
		/// </summary>
		private void Initialize()
		{
			_componentChangeService = GetService(typeof(IComponentChangeService)) as IComponentChangeService;
			if (_componentChangeService != null)
			{
				_componentChangeService.ComponentRemoving +=
					new ComponentEventHandler(OnComponentRemoving);
				_componentChangeService.ComponentAdded +=
					new ComponentEventHandler(OnComponentAdded);
				_componentChangeService.ComponentRemoved +=
					new ComponentEventHandler(OnComponentRemoved);
			}

			_designerHost = GetService(typeof(IDesignerHost)) as IDesignerHost;
			if (_designerHost != null)
			{
				_designerHost.TransactionOpened += DesigmerTransaction_Opened;
				_designerHost.TransactionClosed += DesignerTransaction_Closed;
			}

			_designerEventService = GetService(typeof(IDesignerEventService)) as IDesignerEventService;
			if (_designerEventService != null)
			{
				_designerEventService.ActiveDesignerChanged += DesignerHost_ActiveDesignerChanged;
				_designerEventService.DesignerCreated += DesignerHost_Created;
				_designerEventService.DesignerDisposed += DesignerHost_Disposed;
			}
		}

		/// <summary>
		/// Registers the project's theme files, then loads the application theme from the project's
		/// App.config if one exists. Errors while reading the config are ignored. The flag is held
		/// for the whole update so the activation handler does not re-enter.
		/// </summary>
		private void UpdateDesigTimeThemes(Project project)
		{
			_applicationThemeUpdating = true;

			// update design-time themes
			RegisterProjectThemes(project);

			// update application theme
			ProjectItem appConfig = GetAppConfig(project);
			if (appConfig.IsValid)
			{
				try
				{
					ExeConfigurationFileMap map = new ExeConfigurationFileMap();
					map.ExeConfigFilename = appConfig.FileName;
					Configuration config = ConfigurationManager.OpenMappedExeConfiguration(map, ConfigurationUserLevel.None);
					C1ThemeController.GetApplicationTheme(config, true);
				}
				catch
				{ }
			}

			_applicationThemeUpdating = false;
		}

		/// <summary>
		/// Every question goes through QuestionForm together with a registry path key specific to
		/// that kind of question.
		/// </summary>
		private bool AskQuestion(string question, string registryPath)
		{
			return QuestionForm.Question(question, registryPath);
		}

		private ProjectItem GetAppConfig(ProjectItems projectItems)
		{
			// Project item collections are 1-based, hence the loop from 1 to Count. When nothing
			// matches, ProjectItem.Empty is returned rather than null, so callers test IsValid.
			int count = projectItems.Count;
			for (int i = 1; i <= count; i++)
			{
				ProjectItem projectItem = projectItems[i];
				// Matches the App.config file with build action None, by name case-insensitively.
				// The first match wins, searching depth-first in item order.
				if ((projectItem.BuildAction == ProjectItem.Build.None) && (String.Compare(projectItem.Name, ConfigFile, true) == 0)) return projectItem;

				// search in subfolders
				ProjectItems projectItems1 = projectItem.ProjectItems;
				if (projectItems1.IsValid)
				{
					ProjectItem fromSubfolder = GetAppConfig(projectItems1);
					if (fromSubfolder.IsValid)
					{
						return fromSubfolder;
					}
				}
			}
			return ProjectItem.Empty;
		}

		private ProjectItem GetAppConfig(Project project)
		{
			return GetAppConfig(project.ProjectItems);
		}

		internal SourceControl GetSourceControl()
		{
			// Creates a DTE wrapper bound through this designer; if binding fails, the Empty value
			// is returned and callers check IsValid instead of null.
			DTE dte = new DTE();
			if (!DTE.Initialize(this, ref dte))
			{
				return SourceControl.Empty;
			}

			return dte.SourceControl;
		}

		internal Project GetStartupProject()
		{
			DTE dte = new DTE();
			if (!DTE.Initialize(this, ref dte))
			{
				return Project.Empty;
			}

			return FindStartupProject(dte);
		}

		internal Project GetActiveProject()
		{
			DTE dte = new DTE();
			if (!DTE.Initialize(this, ref dte))
			{
				return Project.Empty;
			}

			return dte.ActiveProject;
		}

		/// <summary>
		/// Pairs a theme file's project item with the theme name read from inside the file. That
		/// name, not the file name, is the key used for registration, reloading and cleanup.
		/// </summary>
		private class ThemeFileEntry
		{
			public ProjectItem FileItem;
			public string ThemeName;
		}

		// gets files *.c1theme and *.c1themez in the project. This recursive method will search project and subfolders 
		private static void GetDesignTimeThemes(ProjectItems projectItems, List<ThemeFileEntry> list)
		{
			// A file qualifies only if its extension is .c1theme or .c1themez (case-insensitive),
			// it exists on disk, it is an embedded resource and it yields a non-empty theme name.
			// A qualifying file's children are not searched; every other item, invalid ones
			// included, is recursed into. For example, Themes/Blue.c1themez set as an embedded
			// resource is added, while the same file with build action None is skipped and only
			// its children are searched.
			int count = projectItems.Count;
			for (int i = 1; i <= count; i++)
			{
				ProjectItem projectItem = projectItems[i];
				if (projectItem.IsValid)
				{
					if (String.Compare(Path.GetExtension(projectItem.FileName), ".c1theme", true) == 0 ||
					    String.Compare(Path.GetExtension(projectItem.FileName), ".c1themez", true) == 0)
					{
						if (File.Exists(projectItem.FileName) && projectItem.BuildAction == ProjectItem.Build.EmbeddedResource)
						{
							string themeName = C1Theme.GetThemeName(projectItem.FileName);
							if (String.IsNullOrEmpty(themeName))
							{
								continue;
							}

							list.Add(new ThemeFileEntry {FileItem = projectItem, ThemeName = themeName});

							continue;
						}
					}
				}

				// search in subfolders
				ProjectItems projectItems1 = projectItem.ProjectItems;
				GetDesignTimeThemes(projectItems1, list);
			}
		}

		private static ThemeFileEntry FindDesigTimeThemeByName(List<ThemeFileEntry> designTimeThemes, string themeName)
		{
			// A linear, case-sensitive search that returns the first entry with that theme name,
			// or null.
			foreach (ThemeFileEntry designTimeTheme in designTimeThemes)
			{
				if (designTimeTheme.ThemeName == themeName)
				{
					return designTimeTheme;
				}
			}
			return null;
		}

		internal static void RegisterProjectThemes(Project project)
		{
			// Brings the global theme table in line with the project. Each project theme whose
			// name is not yet registered is registered and its holder is marked DesignTime.
			// DesignTime holders whose names no longer appear among the project's files are then
			// unloaded and removed. Themes not marked DesignTime are never removed here, and a
			// registration error skips only that one file.
			List<ThemeFileEntry> designTimeThemes = new List<ThemeFileEntry>();
			GetDesignTimeThemes(project.ProjectItems, designTimeThemes);

			lock (C1ThemeController.ThemesLock)
			{
				foreach (ThemeFileEntry theme in designTimeThemes)
				{
					// if theme is not registered -> register it
					if (!C1ThemeController.IsThemeRegistered(theme.ThemeName))
					{
						try
						{
							string themeName = C1ThemeController.RegisterTheme(theme.FileItem.FileName);
							C1ThemeController.ThemeHolder holder;
							// The holder is looked up by the name RegisterTheme returns, which
							// comes from the file itself.
							if (C1ThemeController.Themes.TryGetValue(themeName, out holder))
							{
								holder.DesignTime = true;
							}
						}
						catch
						{ }
					}
				}

				// unregister un-existed themes
				for (int i = C1ThemeController.Themes.Count - 1; i >= 0; i--)
				{
					// The loop runs from last to first because RemoveAt shifts later entries down;
					// a forward loop would skip the entry after each removal.
					C1ThemeController.ThemeHolder holder = C1ThemeController.Themes[i];
					if (holder.DesignTime)
					{
						if (FindDesigTimeThemeByName(designTimeThemes, holder.Name) == null)
						{
							holder.UnloadTheme();
							C1ThemeController.Themes.RemoveAt(i);
						}
					}
				}
			}
		}

		/// <summary>
		/// Returns the first solution project, in solution order, whose UniqueName equals one of
		/// the startup project names. Returns Empty when the DTE is invalid, there are no startup
		/// projects, or nothing matches. Projects with a null Object, an invalid item collection or
		/// an empty unique name are skipped.
		/// </summary>
		internal static Project FindStartupProject(DTE dte)
		{
			if (!dte.IsValid)
			{
				return Project.Empty;
			}

			System.Array startupProjects = dte.Solution.SolutionBuild.StartupProjects as System.Array;

			if (startupProjects.Length <= 0)
			{
				return Project.Empty;
			}

			// get all projects in solution
			Projects projects = dte.Solution.Projects;
			int projectCount = projects.Count;
			// offset is 1 for VB
			for (int i = 1; i <= projectCount; i++)
			{
				Project iProject = projects[i];
				if (iProject.IsValid && iProject.Object != null)
				{
					if (iProject.ProjectItems.IsValid)
					{
						string currentProjectUniqueName = iProject.UniqueName;
						if (!String.IsNullOrEmpty(currentProjectUniqueName))
						{
							// check if this project is a startup project
							foreach (string name in startupProjects)
							{
								if (currentProjectUniqueName == name)
								{
									return iProject;
								}
							}

							if (iProject.Object != null)
							{
								continue;
							}
						}
					}
				}
			}
			return Project.Empty;
		}

		#endregion ** methods
	}

	/// <summary>
	/// Supplies the smart-tag panel items. Each DesignerActionMethodItem binds to a public method
	/// of this class by its string name, so renaming Edit, AddTheme or ReloadThemes breaks the
	/// matching item.
	/// </summary>
	internal class C1ThemeControllerActionList : DesignerActionList
	{
		public C1ThemeControllerActionList(C1ThemeControllerDesigner designer)
			: base(designer.ThemeController)
		{ _designer = designer; }

		public override DesignerActionItemCollection GetSortedActionItems()
		{
			return new DesignerActionItemCollection() 
			{
				new DesignerActionMethodItem(this, "Edit", DesignStrings.Edit, String.Empty, DesignStrings.EditTooltip, true),
				new DesignerActionMethodItem(this, "AddTheme", DesignStrings.AddTheme, String.Empty, DesignStrings.AddThemeTooltip, true),
				new DesignerActionMethodItem(this, "ReloadThemes", DesignStrings.ReloadThemes, String.Empty, DesignStrings.ReloadThemesTooltip, true)
			};
		}

		public void Edit()
		{
			C1ThemeControllerEditorForm.DoEdit(_designer);
		}

        /// <summary>
        /// The user picks a theme file, which is loaded first to validate it and to read its name.
        /// Project themes are then re-registered so the duplicate check reflects the project's
        /// current state, and a name that is already registered is rejected. Otherwise the file is
        /// copied into the project's top-level Themes folder, added as an embedded resource and
        /// registered.
        /// </summary>
        public void AddTheme()
        {
			using (OpenFileDialog openFileDialog = new OpenFileDialog())
			{
				openFileDialog.Title = DesignStrings.AddThemeDialogTitle;
				openFileDialog.DefaultExt = "c1themez";
				openFileDialog.Filter = String.Format(DesignStrings.ThemeDialogFilter, "c1theme", "c1themez");
				openFileDialog.CheckFileExists = true;
				if (openFileDialog.ShowDialog() == DialogResult.OK)
				{
					C1Theme t = new C1Theme();
					// load theme to check it
					try
					{
						t.Load(openFileDialog.FileName);
					}
					catch (Exception e)
					{
						MessageBox.Show(
							String.Format(Strings.CanNotLoadTheme, openFileDialog.FileName, e.Message),
							Strings.Error, MessageBoxButtons.OK, MessageBoxIcon.Error);
						return;
					}

					DTE dte = new DTE();
					// If the DTE cannot be bound here, registration is skipped and the duplicate
					// check only sees themes that were already registered.
					if (DTE.Initialize(_designer, ref dte))
					{
						Project project = dte.ActiveProject;
						if (project.IsValid)
						{
							C1ThemeControllerDesigner.RegisterProjectThemes(project);
						}
					}

					// check if theme with specified name is registered between design-time themes
					if (C1ThemeController.IsThemeRegistered(t.Name))
					{
						MessageBox.Show(String.Format(Strings.C1ThemeController.ThemeAlreadyRegistered, t.Name),
						                Strings.Error, MessageBoxButtons.OK, MessageBoxIcon.Error);
						return;
					}

					Project activeProject = dte.ActiveProject;
					if (!activeProject.IsValid)
					{
						MessageBox.Show(DesignStrings.CannotAddThemeStartupProject, Strings.Error, MessageBoxButtons.OK,
						                MessageBoxIcon.Error);
						return;
					}

					// get the proper collection of project items
					ProjectItems projectItems = activeProject.ProjectItems;
					ProjectItem themesFolder = ProjectItem.Empty;
					int totalProjectItems = projectItems.Count;
					// Only top-level project items are searched for the Themes folder, matching
					// its name case-insensitively.
					for (int i = 1; i <= totalProjectItems; i++)
					{
						ProjectItem p = projectItems[i];
						if (p.IsValid && String.Compare(p.Name, C1ThemeControllerDesigner.ThemesFolderName, true) == 0)
						{
							themesFolder = p;
							break;
						}
					}

					ProjectItems selectedProjectItems;
					string folderName;
					if (themesFolder.IsValid)
					{
						// folder exists
						selectedProjectItems = themesFolder.ProjectItems;
						folderName = themesFolder.FileName;
					}
					else
					{
						// folder does not exist, so, we have to create it
						try
						{
							// If the folder cannot be created, the catch falls back to the
							// project's own directory and item collection.
							themesFolder = activeProject.ProjectItems.AddFolder(C1ThemeControllerDesigner.ThemesFolderName, null);
							selectedProjectItems = themesFolder.ProjectItems;
							folderName = themesFolder.FileName;
						}
						catch
						{
							// creation of folder is forbidden, so add theme into project folder
							selectedProjectItems = activeProject.ProjectItems;
							folderName = Path.GetDirectoryName(activeProject.FileName);
						}
					}

					string fileName = Path.Combine(folderName, Path.GetFileName(openFileDialog.FileName));

					try
					{
						// File.Copy does not overwrite, so an existing file with the same name in
						// the target folder aborts the add with a message.
						File.Copy(openFileDialog.FileName, fileName);
					}
					catch
					{
						MessageBox.Show(string.Format(DesignStrings.CannotAddThemeCopyFailed, openFileDialog.FileName, folderName),
							Strings.Error, MessageBoxButtons.OK, MessageBoxIcon.Error);
						return;
					}

					ProjectItem projectItem = selectedProjectItems.AddFromFileCopy(fileName);
					if (projectItem.IsValid)
					{
						// The embedded-resource build action is what GetDesignTimeThemes requires,
						// so the final RegisterProjectThemes call picks up the new file.
						projectItem.BuildAction = ProjectItem.Build.EmbeddedResource;
					}

					C1ThemeControllerDesigner.RegisterProjectThemes(activeProject);
				}
			}
        }

        public void ReloadThemes()
        {
            // The boolean result is discarded, so nothing is shown when no theme was reloaded.
            this._designer.ReloadDesignTimeThemes();
        }

		/// <summary>
		/// The designer supplies the controller component and the context used to bind the DTE
		/// wrapper.
		/// </summary>
		private C1ThemeControllerDesigner _designer;
	}
}
