/*
 * Marks a plugin class with its PluginType at most once; NorritorTeamPlugin.Type reads it from the
 * concrete class.
 */
using System;

namespace Norritor.Team.Core.Attributes
{
    [AttributeUsage(
        AttributeTargets.Class,
        AllowMultiple = false)]
    public class PluginTypeAttribute : Attribute
    {
        private PluginType _Type;
        public PluginTypeAttribute(PluginType Type)
        {
            this._Type = Type;
        }

        public PluginType Type
        {
            get { return _Type; }
        }
    }
}
