// The base commands of the Acumatica screen-based SOAP contracts (the web reference's generated
// classes here name them as property types); members are the ones the view models use:
// a Value command carries the value for the field it is linked to, Commit submits it.
namespace Palladium.ViewModels.AcumaticaCustomer {

    /// <summary>
    /// Each XmlInclude entry tells XmlSerializer about one derived command type, so an instance can
    /// be written and read back through any member declared as Command, with its concrete type
    /// recorded on the element; a new subclass also needs an entry here, or serializing it through
    /// a Command-typed member fails.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Field))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Value))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Action))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Answer))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Key))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(EveryValue))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(NewRow))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(DeleteRow))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RowNumber))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(Attachment))]
    public class Command {
        /// <summary>
        /// Backing field for Value; it stays null until set, so a command that is never given a
        /// value carries none.
        /// </summary>
        private string valueField;

        public string Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }

        /// <summary>
        /// LinkedCommand lets one command refer to another, and XmlSerializer writes the linked
        /// command as a nested element; a chain that loops back to an earlier command cannot be
        /// serialized.
        /// </summary>
        private Command linkedCommandField;

        public Command LinkedCommand {
            get {
                return this.linkedCommandField;
            }
            set {
                this.linkedCommandField = value;
            }
        }

        /// <summary>
        /// Commit defaults to false, so a command is not submitted unless the caller sets it to
        /// true.
        /// </summary>
        private bool commitField;

        public bool Commit {
            get {
                return this.commitField;
            }
            set {
                this.commitField = value;
            }
        }
    }

    /// <summary>
    /// Field adds no members; the subclass type, written into the XML, is the only thing that sets
    /// it apart from the other commands.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Field : Command {
    }

    /// <summary>
    /// Value also adds nothing to Command and is distinguished from the others by its serialized
    /// type alone.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Value : Command {
    }

    /// <summary>
    /// Action has no members of its own; it inherits Value, LinkedCommand and Commit.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Action : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Answer : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Key : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class EveryValue : Command {
    }

    /// <summary>
    /// NewRow and DeleteRow are empty subclasses; like the others, they are recognized only through
    /// their type.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class NewRow : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class DeleteRow : Command {
    }

    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class RowNumber : Command {
    }

    /// <summary>
    /// Attachment is the last type in Command's include list, and it declares no members beyond the
    /// inherited ones.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class Attachment : Command {
    }

    /// <summary>
    /// XmlSerializer writes enum members by name, so renaming Equals changes the text sent in the
    /// XML; the enum declares one value.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public enum FilterCondition {

        /// <remarks/>
        Equals,
    }

    /// <summary>
    /// FilterOperator declares the single value And, which is likewise serialized by its name.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public enum FilterOperator {

        /// <remarks/>
        And,
    }

    /// <summary>
    /// PrimaryKey does not derive from Command and is not in its include list; having no members,
    /// it serializes as an empty element.
    /// </summary>
    [System.SerializableAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.acumatica.com/typed/")]
    public class PrimaryKey {
    }
}
