/*
 * Defines a serializable score record of level, name, an arbitrary value and a date, plus a list
 * type for keeping several of them; Name starts as an empty string rather than null.
 */
using System;
using System.Collections.Generic;

namespace Norritor.Team.Core
{
    [Serializable]
    public class Result
    {
        private int _Level;
        /// <summary>
        /// Typed as object, so for binary serialization the stored value must itself be
        /// serializable.
        /// </summary>
        private object _Value;
        private DateTime _Date;
        private String _Name = string.Empty;
        public Result()
        {
        }
        public int Level
        {
            get { return this._Level;}
            set { this._Level = value;}
        }
        public string Name
        {
            get { return this._Name; }
            set { this._Name = value;}
        }
        public object Value
        {
            get { return this._Value;}
            set { this._Value = value;}
        }
        public DateTime Date
        {
            get { return this._Date;}
            set {this._Date = value; }
        }
    }
    [Serializable]
    public class ResultCollection:List<Result>
    {
        public ResultCollection()
        {
        }
    }
}
