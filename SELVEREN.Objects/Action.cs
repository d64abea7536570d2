using System;

namespace SELVEREN.Objects
{
	public class Action
	{
		private string _action;
		
		/// <summary>
		/// Starts as "", so Value never reads null until assigned.
		/// </summary>
		public Action()
		{
			_action = "";
		}
		public string Value{
			get{ return _action;}
			set{ _action = value;}
		}
	}
}
