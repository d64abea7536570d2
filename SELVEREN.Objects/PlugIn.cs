/*
 * Holds descriptive data for one plug-in: where its file sits, details of the application and
 * publisher, and a collection of actions. The constructor sets every string to "" and makes an
 * empty collection, so reads before any assignment return no null. Setters store values as given,
 * without checks.
 */
using Microsoft.VisualBasic;

namespace SELVEREN.Objects{
	public class PlugIn
	{
		private string _filename;
		private string _filepath;
		private string _appname;
		private string _apppublisher;
		private string _appversion;
		private string _phepublisher;
		private string _phedescription;
		/// <summary>
		/// Microsoft.VisualBasic.Collection indexes from 1, not 0, and stores items as object, so
		/// readers must cast them.
		/// </summary>
		private Collection _actions;
		
		public PlugIn()
		{
			_filename = "";
			_filepath = "";
			_appname = "";
			_apppublisher = "";
			_appversion = "";
			_phepublisher = "";
			_phedescription = "";
			_actions = new Collection();
		}
		public string FileName{
			get{
				return _filename;
			}
			set{
				_filename = value;
			}


		}
		public string FilePath{
			get{
				return _filepath;
			}
			set{
				_filepath = value;
			}


		}
		public string AppName{
			get{
				return _appname;
			}
			set{
				_appname = value;
            }


		}
		public string AppPublisher{
			get{
				return _apppublisher;
			}
			set{
				_apppublisher = value;
                }


		}
		public string AppVersion{
			get{
				return _appversion;
			}
			set{
				_appversion = value;
                }


		}
		public string PHEPublisher{
			get{
				return _phepublisher;
			}
			set{
				_phepublisher = value;
                }


		}
		public string PHEDescription{
			get{
				return _phedescription;
			}
			set{
				_phedescription = value;
                }


		}
		public Collection Actions{
			get{
				return _actions;
			}
			// A null assigned here replaces the collection made by the constructor, so Actions can
			// then read null.
			set{
				_actions = value;
			}
		}
	}
}
