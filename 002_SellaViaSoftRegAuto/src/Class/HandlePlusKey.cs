/*
 * Tracks which programs have an active plus key by keeping program IDs in the user data's
 * PlusKeyID list and saving the whole user data file after each change. The ID is cut from the
 * request key, so the key methods make sense only when DataOk is true and userData was given.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.AccessControl;
using System.Security.Principal;
using System.Management;
using System.Xml.Serialization;
using System.Xml.Schema;

namespace SellaVia.SoftReg.Auto.Class
{
	public class HandlePlusKey : IHandlePlusKey
	{
		private bool _DataOk = false;
		private string _FileName_UserRegData = string.Empty;
		private List<string> _IDList = new List<string>();

		public HandlePlusKey(UserData userData, string RequestKey_, string FileName_UserRegData_ = "")
		{
			if ((string.IsNullOrEmpty(RequestKey_) == false) && (userData != null))
			{
				this.UserData = userData;
				if (Class.ValidatingRegEx.TestRequestKey(RequestKey_) == true)
				{
					// A valid key's characters at zero-based positions 10 to 12 form the ID, e.g.
					// "ABC" there gives ProgramId "ABC".
					ProgramId = RequestKey_.Substring(10, 3);
					_DataOk = true;
				}
				_IDList = this.UserData.PlusKeyID;
				_FileName_UserRegData = FileName_UserRegData_;
			}
		}

		public bool DataOk
		{
			get
			{
				return _DataOk;
			}
		}

		private List<string> IDList
		{
			get
			{
				return _IDList;
			}
		}

		#region PlusKey
		public bool HasKey()
		{
			if (IDList.Contains(ProgramId)) return true;
			return false;
		}

		/// <summary>
		/// Does not check for duplicates; call HasKey first so the same ID is not stored twice.
		/// </summary>
		public void AddKey()
		{
			IDList.Add(ProgramId);
			ExecuteWrite();
		}

		public void RemoveKey()
		{
			if (IDList.Contains(ProgramId))
			{
				IDList.Remove(ProgramId);
				ExecuteWrite();
			}
		}

		/// <summary>
		/// Saves to the path from HandleUserData.GetFileName_UserReg_Dat, with no logger.
		/// </summary>
		private void ExecuteWrite()
		{
			this.UserData.PlusKeyID = IDList;
			string _path = HandleUserData.GetFileName_UserReg_Dat();
			Class.HandleUserData.XMLSerialize(this.UserData, _path, null);
		}

		private string ProgramId
		{
			get;
			set;
		}
		private UserData UserData
		{
			get;
			set;
		}
		#endregion
	}
}
