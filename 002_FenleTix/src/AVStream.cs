/*
 * Reads metadata attached by attribute to StreamType enum members. GetExtension returns one
 * member's extension, and GetNames turns a flag combination into a comma-separated list of display
 * names. Both find a member's field through its ToString name.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using Stax.ComponentModel;

namespace FenleTix
{
    public class AVStream
    {
        public AVStream()
        {
        }

        public static string GetExtension(StreamType type)
        {
            FieldInfo field = typeof(StreamType).GetField(type.ToString());
            return ((ExtensionAttribute)(field.GetCustomAttributes(typeof(ExtensionAttribute), true)[0])).Value;
        }

        public static string GetNames(StreamType type)
        {
            List<string> names = new List<string>();

            // A member is included when all of its bits are set in type, so a zero-valued member
            // always matches. For example, a type of A|B yields A's name, then B's name, in enum
            // order.
            foreach(StreamType streamType in Enum.GetValues(typeof(StreamType)))
                if((type & streamType) == streamType)
                {
                    FieldInfo field = typeof(StreamType).GetField(streamType.ToString());
                    object[] attributes = field.GetCustomAttributes(typeof(NameAttribute), true);

                    if(  attributes.Length > 0)
                        names.Add(((NameAttribute)attributes[0]).Value);
                    else
                        names.Add(streamType.ToString());
                }

            return string.Join(", ", names.ToArray());
        }
    }
}
