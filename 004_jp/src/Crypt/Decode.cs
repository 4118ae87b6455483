/*
 * Declares an empty class whose only member is a parameterless constructor with no body.
 */
namespace Crypt {
    public class Decode {
        public Decode() {
        }
    }
}
