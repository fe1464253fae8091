namespace Ixnovia.Model.Molecule
{
    public class DataMolecule<T, S>
    {
        /// <summary>
        /// Leaves both properties at their type defaults, such as null or zero, permanently, since
        /// neither has a setter.
        /// </summary>
        public DataMolecule()
        {
        }

        public DataMolecule(T informations, S values)
        {
            Informations = informations;
            Values = values;
        }

        public T Informations { get; }

        public S Values { get; }
    }
}
