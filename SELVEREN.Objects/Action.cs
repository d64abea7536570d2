using System;

namespace SELVEREN.Objects
{
	public class Action
	{
		private string _action;
		
		/// <summary>
		/// Starts as "", so a never reads null until assigned.
		/// </summary>
		public Action()
		{
			_action = "";
		}
		public string a{
			get{ return _action;}
			set{ _action = value;}
		}
	}
}
