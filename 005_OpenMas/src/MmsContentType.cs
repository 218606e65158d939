/*
 * Represents a MIME-style content type split into a primary type and a sub type, such as image and
 * gif, and can compare and print it. The string constructor splits at the first slash and drops
 * parameters after a semicolon. MmsConst holds shared instances for the common MMS media types,
 * which MmsContent.CreateFromFile assigns by file extension. ToString joins the two parts with a
 * slash, MmsBuilder writes that text as the contentType attribute, and BuildXmlToContent parses it
 * back through the string constructor.
 */
using System;

namespace OpenMas
{
    public sealed class MmsContentType
    {
        private string _primaryType;

        private string _subType;

        public MmsContentType()
        {
            _primaryType = "";
            _subType = "";
        }

        /// <summary>
        /// 构造MMS内容类型对象
        /// </summary>
        /// <param name="type">
        /// 类型字符串，按照MMS标准定义的格式，如"text/plain"，不区分大小写，长度不限
        /// </param>
        public MmsContentType(string type)
        {
            _primaryType = "";
            _subType = "";
            // Only a slash after the first character counts. "text/plain" gives index 4, while
            // "/plain" (index 0) or "text" (index -1) leaves both parts empty and only writes a
            // message to the console. A null type throws. Case and surrounding spaces are kept as
            // given.
            int index = type.IndexOf("/", StringComparison.CurrentCultureIgnoreCase);
            if (index > 0)
            {
                this.PrimaryType = type.Substring(0, index);
                this.SubType = type.Substring(index + 1);
                // Cuts at the first ';' in the sub type: "related;start=<START>" becomes
                // "related". A ';' at index 0 of the sub type is kept.
                if (this.SubType.IndexOf(";", StringComparison.CurrentCultureIgnoreCase) > 0)
                {
                    this.SubType = this.SubType.Substring(0, this.SubType.IndexOf(";", StringComparison.CurrentCultureIgnoreCase));
                }
            }
            else
            {
                System.Console.Out.WriteLine("该类型不是标准类型！" + "type=" + type);
            }
        }

        /// <summary>
        /// 主类型，如:text/plain中的"text"
        /// </summary>
        public string PrimaryType
        {
            get
            {
                return _primaryType;
            }
            set
            {
                _primaryType = value;
            }
        }

        /// <summary>
        /// 子类型，如text/plain中的"plain"
        /// </summary>
        public string SubType
        {
            get
            {
                return _subType;
            }
            set
            {
                _subType = value;
            }
        }


        /// <summary>
        /// 检查相同类型
        /// </summary>
        /// <param name="type">主类型子类型对象</param>
        /// <returns></returns>
        public bool Match(MmsContentType type)
        {
            // Only the argument's parts are trimmed, not this object's. The comparison is
            // case-sensitive, so image/GIF does not match image/gif.
            string primaryType = type.PrimaryType.Trim();
            string subType = type.SubType.Trim();

            if (primaryType.Equals(PrimaryType, StringComparison.CurrentCulture) && subType.Equals(SubType, StringComparison.CurrentCulture))
            {
                return true;
            }
            return false;
        }


        /// <summary>
        /// 检查相同类型
        /// </summary>
        /// <param name="type">主类型子类型组成的字符串，如：text/plain</param>
        /// <returns></returns>
        public bool Match(string type)
        {
            // Unlike the constructor, this does not strip parameters after ';'. For example,
            // "multipart/related;start=<START>" does not match MULTIPART_RELATED, whose sub type
            // is "related". A string without a slash after its first character always returns
            // false.
            int index = type.IndexOf("/", StringComparison.CurrentCulture);
            if (index > 0)
            {
                string primaryType = type.Substring(0, index);
                string subType = type.Substring(index + 1);

                if (primaryType.Trim().Equals(PrimaryType, StringComparison.CurrentCulture))
                {
                    if (subType.Trim().Equals(SubType, StringComparison.CurrentCulture))
                        return true;
                    else
                        return false;
                }
                else
                    return false;
            }
            else
            {
                return false;
            }
        }

        public override string ToString()
        {
            // An instance from the parameterless constructor, or from a string that could not be
            // parsed, prints as just "/".
            return PrimaryType + "/" + SubType;
        }
    }

    /// <summary>
    /// The fields can be reassigned and the objects are mutable. Changing one affects every
    /// MmsContent that refers to it, such as the parts typed by CreateFromFile.
    /// </summary>
    public static class MmsConst
    {
        
        /// <summary>
        /// TEXT类型,"text/plain"
        /// </summary>
        public static MmsContentType TEXT = new MmsContentType("text/plain");
        /// <summary>
        /// XML类型,"text/xml"
        /// </summary>
        public static MmsContentType XML = new MmsContentType("text/xml");
        /// <summary>
        /// SMIL类型,"application/smil"
        /// </summary>
        public static MmsContentType SMIL = new MmsContentType("application/smil");
        /// <summary>
        /// 自适应语音类型,"audio/amr"
        /// </summary>
        public static MmsContentType AMR = new MmsContentType("audio/amr");
        /// <summary>
        /// 和弦音乐类型,"audio/midi"
        /// </summary>
        public static MmsContentType MIDI = new MmsContentType("audio/midi");
        /// <summary>
        /// GIF图形类型,"image/gif"
        /// </summary>
        public static MmsContentType GIF = new MmsContentType("image/gif");
        /// <summary>
        /// JPEG图形类型,"image/jpeg"
        /// </summary>
        public static MmsContentType JPEG = new MmsContentType("image/jpeg");
        /// <summary>
        /// Wap位图格式,"image/vnd.wap.wbmp"
        /// </summary>
        public static MmsContentType WBMP = new MmsContentType("image/vnd.wap.wbmp");
        /// <summary>
        /// PNG图形格式,"image/png"
        /// </summary>
        public static MmsContentType PNG = new MmsContentType("image/png");
        
        /// <summary>
        /// 多部分相关类型（"multipart/related;start=<START>"）
        /// </summary>
        public static MmsContentType MULTIPART_RELATED = new MmsContentType("multipart/related;start=<START>");
        /// <summary>
        /// 多部分混合类型（"multipart/mixed"）
        /// </summary>
        public static MmsContentType MULTIPART_MIXED = new MmsContentType("multipart/mixed");
    }
}
