/*
 * Declares an empty class with a single parameterless constructor that has no statements.
 */
namespace Crypt {
    public class Encode {
        public Encode() {
        }
    }
}
