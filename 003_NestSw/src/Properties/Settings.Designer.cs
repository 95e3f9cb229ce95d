namespace NestSw.Properties {

    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal sealed partial class Settings : global::System.Configuration.ApplicationSettingsBase {

        private static Settings defaultInstance = ((Settings)(global::System.Configuration.ApplicationSettingsBase.Synchronized(new Settings())));

        public static Settings Default {
            get {
                return defaultInstance;
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\A0.slddrt")]
        public string VorlageA0 {
            get {
                return ((string)(this["VorlageA0"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\A1.slddrt")]
        public string VorlageA1 {
            get {
                return ((string)(this["VorlageA1"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\A2.slddrt")]
        public string VorlageA2 {
            get {
                return ((string)(this["VorlageA2"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\A3.slddrt")]
        public string VorlageA3 {
            get {
                return ((string)(this["VorlageA3"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\A4_H.slddrt")]
        public string VorlageA4_H {
            get {
                return ((string)(this["VorlageA4_H"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\A4_V.slddrt")]
        public string VorlageA4_V {
            get {
                return ((string)(this["VorlageA4_V"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\StListeA.sldbomtbt")]
        public string StListeA {
            get {
                return ((string)(this["StListeA"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\StListeB.sldbomtbt")]
        public string StListeB {
            get {
                return ((string)(this["StListeB"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\StListeC.sldbomtbt")]
        public string StListeC {
            get {
                return ((string)(this["StListeC"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\Teil.drwdot")]
        public string DrwDotTeil {
            get {
                return ((string)(this["DrwDotTeil"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\Blech.drwdot")]
        public string DrwDotBlech {
            get {
                return ((string)(this["DrwDotBlech"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\Baugruppe.drwdot")]
        public string DrwDotBg {
            get {
                return ((string)(this["DrwDotBg"]));
            }
        }

        [global::System.Configuration.ApplicationScopedSettingAttribute()]
        [global::System.Configuration.DefaultSettingValueAttribute("\\Vorlagen\\BaugruppeMitBearbeitung.drwdot")]
        public string DrwDotBgMitBearbeitung {
            get {
                return ((string)(this["DrwDotBgMitBearbeitung"]));
            }
        }
    }
}
