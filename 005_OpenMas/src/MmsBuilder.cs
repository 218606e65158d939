/*
 * Converts MMS parts to and from the XML form that the IMms send and task methods take as their
 * content argument. Parts are collected with AddContent, which rejects any part without an id or a
 * type. BuildContentToXml writes the parts as content elements under a masmms root, each with
 * type, charset, id and location attributes and the part's bytes as Base64 text. The static
 * BuildXmlToContent reverses this: it reads every content element, in any letter case, and
 * rebuilds an MmsContent from its attributes and decoded text. The builder keeps its list across
 * calls, so a later build also includes the earlier parts.
 */
using System;
using System.Globalization;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;

namespace OpenMas
{
    public class MmsBuilder {
        /// <summary>
        /// Parts are kept in the order they were added, and the XML lists them in that order. The
        /// list overload of BuildContentToXml replaces this reference with the caller's list.
        /// </summary>
        private IList<MmsContent> mmsContentList = new List<MmsContent>();

        /// <summary>
        /// Throws a plain Exception if the id is null or empty or the type is null. A null
        /// mmsContent throws NullReferenceException at the first check. Duplicate ids are not
        /// checked, so two parts may share an id.
        /// </summary>
        public void AddContent(MmsContent mmsContent)
        {
            if (string.IsNullOrEmpty(mmsContent.ContentId))
            {
                throw new Exception("ContentId 不能为空");
            }
            if (mmsContent.ContentType == null)
            {
                throw new Exception("ContentType 不能为空");
            }
            mmsContentList.Add(mmsContent);
        }

        /// <summary>
        /// 将多媒体彩信内容转为Xml格式
        /// </summary>
        /// <returns></returns>
        public string BuildContentToXml()
        {
            string xml = "";
            XmlTextWriter xWrite;
            using (MemoryStream ms = new MemoryStream())
            {
                // UTF8Encoding(false) writes no byte order mark, so the string decoded from the
                // stream below does not begin with U+FEFF.
                xWrite = new XmlTextWriter(ms, new UTF8Encoding(false));
                xWrite.WriteStartDocument();
                xWrite.WriteStartElement("masmms");

                // With no parts, the output is only the XML declaration and an empty masmms
                // element.
                if (mmsContentList.Count > 0)
                {
                    foreach (MmsContent mmsContent in mmsContentList)
                    {
                        xWrite.WriteStartElement("content");
                        // The type's ToString gives primary/sub, such as image/gif. Any parameters
                        // after a ';' were already dropped when the MmsContentType was parsed.
                        xWrite.WriteAttributeString("contentType", mmsContent.ContentType.ToString());
                        xWrite.WriteAttributeString("charset", mmsContent.Charset);
                        xWrite.WriteAttributeString("contentId", mmsContent.ContentId);
                        xWrite.WriteAttributeString("contentLocation", mmsContent.ContentLocation);
                        // Writes the whole buffer as Base64 text inside the element, because
                        // ContentLength equals the length of the Content array. For example, 3
                        // bytes become 4 Base64 characters.
                        xWrite.WriteBase64(mmsContent.Content, 0, mmsContent.ContentLength);
                        xWrite.WriteEndElement();
                    }
                }

                xWrite.WriteEndElement();
                xWrite.WriteEndDocument();
                // Close flushes the writer into the stream, so reading the stream before this step
                // would miss the end of the document. ToArray still works on the closed
                // MemoryStream.
                xWrite.Close();
                xml = System.Text.Encoding.UTF8.GetString(ms.ToArray());
            }

            return xml;
        }

        /// <summary>
        /// 将多媒体彩信内容转为Xml格式
        /// </summary>
        /// <param name="contentList">彩信包MmsContent集合</param>
        /// <returns>彩信包内容的xml</returns>
        public string BuildContentToXml(IList<MmsContent> contentList)
        {
            // This replaces the builder's list instead of appending to it. After this call,
            // AddContent adds to the caller's list, and parts in that list skip AddContent's id
            // and type checks.
            mmsContentList = contentList;
            return BuildContentToXml();
        }

        /// <summary>
        /// 将彩信包内容的xml转为彩信包MmsContent集合
        /// </summary>
        /// <param name="xml">彩信包内容的xml</param>
        /// <returns>彩信包MmsContent集合</returns>
        public static IList<MmsContent> BuildXmlToContent(string xml)
        {
            IList<MmsContent> contentList = new List<MmsContent>();
            XmlTextReader xRead = new XmlTextReader(new StringReader(xml));
            // With no resolver, external DTDs and entities are not fetched while the text is read.
            xRead.XmlResolver = null;
            while (xRead.Read())
            {
                // Matches the element name in any letter case, so Content and CONTENT both count.
                // An element without attributes is skipped along with its text.
                if (xRead.NodeType == XmlNodeType.Element
                    && xRead.Name.ToUpper(CultureInfo.InvariantCulture) == "CONTENT"
                    && xRead.HasAttributes)
                {
                    string contentType = "";
                    string charset = "";
                    string contentLocation = "";
                    string contentId = "";
                    // Attribute names also match in any letter case. Missing attributes stay as
                    // empty strings, and if an attribute is repeated, the last value wins.
                    while (xRead.MoveToNextAttribute())
                    {
                        if (xRead.Name.Equals("contentType", StringComparison.OrdinalIgnoreCase))
                        {
                            contentType = xRead.Value;
                        }
                        if (xRead.Name.Equals("charset", StringComparison.OrdinalIgnoreCase))
                        {
                            charset = xRead.Value;
                        }
                        if (xRead.Name.Equals("contentId", StringComparison.OrdinalIgnoreCase))
                        {
                            contentId = xRead.Value;
                        }
                        if (xRead.Name.Equals("contentLocation", StringComparison.OrdinalIgnoreCase))
                        {
                            contentLocation = xRead.Value;
                        }
                    }

                    // The element's text must be valid Base64, or FromBase64String throws. An
                    // empty contentType gives an MmsContentType with both parts empty, because its
                    // constructor finds no slash.
                    MmsContent item = MmsContent.CreateFromBase64String(xRead.ReadString(), charset);
                    item.ContentType = new MmsContentType(contentType);
                    item.ContentId = contentId;
                    item.ContentLocation = contentLocation;
                    contentList.Add(item);
                }
            }
            return contentList;
        }
    }
}
